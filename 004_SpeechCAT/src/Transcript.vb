Imports System.Text.RegularExpressions
Imports System.IO
Imports TXTextControl

''' <summary>
''' Wraps a TX Text Control editor and an optional side panel. It keeps a stack of saved selections
''' for SaveSelection and RestoreSelection, a cache of time stamp strings read while painting the
''' panel, and two flags that choose which of three painters runs. Nearly every member acts on
''' mtxt.Selection and logs exceptions through gLogger instead of throwing, so callers get a default
''' value (False, 0, "" or Nothing) when something fails.
''' </summary>
Public Class Transcript
   ''' <summary>
   ''' Declared WithEvents so that the control's Changed, InputPositionChanged and VScroll events
   ''' repaint the side panel. It is Public, so callers can also change the control directly,
   ''' bypassing this class.
   ''' </summary>
   Public WithEvents mtxt As TXTextControl.TextControl
   ''' <summary>
   ''' May be Nothing when the constructor gets no panel. RedrawLineNumbers then returns early, and
   ''' no Paint handler ever fires.
   ''' </summary>
   Private WithEvents mpnlLineNumbers As Panel

   ''' <summary>
   ''' Filled only by SetTabStopTwips with evenly spaced stops, one for each slot in a fresh
   ''' Selection's TabPositions array.
   ''' </summary>
   Private miTabPositions() As Integer
   ''' <summary>
   ''' Number of live entries in mTextSelection, used as a stack pointer. After restores the array
   ''' can hold more slots than this count, and later saves overwrite the stale slots.
   ''' </summary>
   Private miTextSelectionCount As Integer

   ''' <summary>
   ''' One snapshot of selection start, selection length and scroll offset. SaveSelection pushes it
   ''' and RestoreSelection pops it.
   ''' </summary>
   Private Structure TextSelection
      Dim iStart As Integer
      Dim iLength As Integer
      Dim ScrollLocation As Point
   End Structure
   ''' <summary>
   ''' Backing array for the selection stack. It grows by ReDim Preserve on each save and is never
   ''' shrunk here.
   ''' </summary>
   Private mTextSelection() As TextSelection

   Private mfLineNumbers As Boolean
   Private mfTimeStamps As Boolean
   ''' <summary>
   ''' Lines per transcript page. It sets how many lines above and below the middle visible line the
   ''' painters draw, and where page/line counters roll over. A value of zero makes the Mod in the
   ''' line-number painters throw; the painter catches this and logs it with its status text.
   ''' </summary>
   Private miLinesPerPage As Integer
   Private mcolorNumbersFore As Color = Color.Black
   Private mcolorNumbersBack As Color = Color.White
   ''' <summary>
   ''' Time stamp strings, where the stamp for line n sits at index n-1. Filled lazily by the
   ''' painters through the GetTimeStamp event; nothing in this class clears it.
   ''' </summary>
   Private mTimeStamps As New ArrayList

   Public Sub New(txt As TXTextControl.TextControl, Optional ByVal pnlLineNumbers As Panel = Nothing)
      mtxt = txt
      mpnlLineNumbers = pnlLineNumbers
      mfLineNumbers = False
   End Sub

   ''' <summary>
   ''' Raised while painting for a line whose stamp is not cached yet. A handler writes the stamp
   ''' into sTimeStamp by reference; if no handler sets it, an empty string is drawn.
   ''' </summary>
   Public Event GetTimeStamp(ByVal iLine As Integer, ByRef sTimeStamp As String)

   Public Property LineNumbersForeColor() As Color
      Get
         Return mcolorNumbersFore
      End Get
      Set(Value As Color)
         mcolorNumbersFore = Value
      End Set
   End Property

   Public Property LineNumbersBackColor() As Color
      Get
         Return mcolorNumbersBack
      End Get
      Set(value As Color)
         mcolorNumbersBack = value
      End Set
   End Property

   Public Property LinesPerPage As Integer
      Get
         Return miLinesPerPage
      End Get

      Set(value As Integer)
         miLinesPerPage = value
      End Set
   End Property

   Public Property TimeStamps As Boolean
      Get
         Return mfTimeStamps
      End Get
      Set(value As Boolean)
         mfTimeStamps = value
      End Set
   End Property

   Public Property LineNumbers() As Boolean
      Get
         Return mfLineNumbers
      End Get
      Set(value As Boolean)
         mfLineNumbers = value
      End Set
   End Property

   Public Property Font As Font
      Get
         Return mtxt.Font
      End Get

      Set(value As Font)
         mtxt.Font = value
      End Set
   End Property

   Public Property ForeColor() As Color
      Get
         Return mtxt.ForeColor
      End Get
      Set(Value As Color)
         mtxt.ForeColor = Value
      End Set
   End Property

   Public Property BackColor() As Color
      Get
         Return mtxt.BackColor
      End Get
      Set(Value As Color)
         mtxt.BackColor = Value
      End Set
   End Property


   ''' <summary>
   ''' Pages is converted through its string form; CInt throws to the caller if that text is not
   ''' numeric.
   ''' </summary>
   Public ReadOnly Property TotalPages As Integer
      Get
         Return CInt(mtxt.Pages.ToString())
      End Get
   End Property

   ''' <summary>
   ''' Page size is read and written in hundredths of an inch: setting 8.5 stores 850, and the
   ''' getter turns 850 back into 8.5. CInt rounds to the nearest hundredth.
   ''' </summary>
   Public Property PageHeightInches() As Double
      Get
         Return mtxt.PageSize.Height / 100
      End Get
      Set(Value As Double)
         mtxt.PageSize = New Size(mtxt.PageSize.Width, CInt(Value * 100))
      End Set
   End Property

   ''' <summary>
   ''' Only this setter and RightMarginInches catch and log exceptions from the control. The other
   ''' size and margin setters let them reach the caller.
   ''' </summary>
   Public Property PageWidthInches() As Double
      Get
         Return mtxt.PageSize.Width / 100
      End Get
      Set(Value As Double)
         Try
            mtxt.PageSize = New Size(CInt(Value * 100), mtxt.PageSize.Height)
         Catch ex As Exception
            gLogger.WriteException(ex, "Transcript", "PageWidthInches")
         End Try

      End Set
   End Property

   ''' <summary>
   ''' Margins use the same hundredths-of-an-inch scale as the page size, so 0.5 inch is stored as
   ''' 50.
   ''' </summary>
   Public Property LeftMarginInches() As Double
      Get
         Return mtxt.PageMargins.Left / 100
      End Get
      Set(Value As Double)
         mtxt.PageMargins.Left = CInt(Value * 100)
      End Set
   End Property

   Public Property RightMarginInches() As Double
      Get
         Return mtxt.PageMargins.Right / 100
      End Get
      Set(Value As Double)
         Try
            mtxt.PageMargins.Right = CInt(Value * 100)
         Catch ex As Exception
            gLogger.WriteException(ex, "Transcript", "RightMarginInches")
         End Try
      End Set
   End Property

   Public Property TopMarginInches() As Double
      Get
         Return mtxt.PageMargins.Top / 100
      End Get
      Set(Value As Double)
         mtxt.PageMargins.Top = CInt(Value * 100)
      End Set
   End Property

   Public Property BottomMarginInches() As Double
      Get
         Return mtxt.PageMargins.Bottom / 100
      End Get
      Set(Value As Double)
         mtxt.PageMargins.Bottom = CInt(Value * 100)
      End Set
   End Property


   Private Function GetLineAtMiddleOfScrollPosition() As Integer
      Try
         Return mtxt.Lines.GetItem(New Point(0, CInt(mtxt.Height / 2))).Number
      Catch ex As Exception
         gLogger.WriteException(ex, "Transcript", "GetLineAtMiddleOfScrollPosition")
         Return 1
      End Try
   End Function

   ''' <summary>
   ''' Pushes the current selection and scroll position. Negative start or length values are clamped
   ''' to 0. With no Selection, both are 0 but a slot is still pushed, so every save has a slot for
   ''' RestoreSelection to pop.
   ''' </summary>
   Public Sub SaveSelection(Optional iKey As Integer = -1)
      Dim iStart As Integer
      Dim iLength As Integer

      Try
         If mtxt.Selection IsNot Nothing Then
            iStart = mtxt.Selection.Start
            iLength = mtxt.Selection.Length
         End If

         ' ReDim Preserve to index miTextSelectionCount gives count+1 slots and keeps earlier
         ' saves intact.
         ReDim Preserve mTextSelection(miTextSelectionCount)
         With mTextSelection(miTextSelectionCount)
            .iStart = CInt(IIf(iStart < 0, 0, iStart))
            .iLength = CInt(IIf(iLength < 0, 0, iLength))
            .ScrollLocation = mtxt.ScrollLocation
         End With
         miTextSelectionCount += 1
      Catch ex As Exception
         gLogger.WriteException(ex, "Transcript", "SaveSelection")
      End Try
   End Sub

   ''' <summary>
   ''' Pops the most recent save and reapplies its selection and scroll offset. Calls must pair with
   ''' SaveSelection in last-in, first-out order. A restore on an empty stack is logged when logging
   ''' is on and otherwise ignored.
   ''' </summary>
   Public Sub RestoreSelection(Optional iKey As Integer = -1)
      Dim iStart As Integer
      Dim iLength As Integer

      Try
         If miTextSelectionCount = 0 Then
            If gfLogState Then gLogger.Write("Restore Selection EXITING EARLY.")
            Exit Sub
         Else
            miTextSelectionCount -= 1
            With mTextSelection(miTextSelectionCount)
               SelectText(.iStart, .iLength)
               ' The scroll offset is set after SelectText, so it is the last change to the view,
               ' whatever the selection change did to it.
               mtxt.ScrollLocation = .ScrollLocation
            End With

         End If
      Catch ex As Exception
         gLogger.WriteException(ex, "Transcript", "RestoreSelection")
      End Try
   End Sub

   ''' <summary>
   ''' The selection is collapsed before Start is moved, so the old length is not carried to the new
   ''' start. The new length is then applied from that start. Does nothing when the control has no
   ''' Selection.
   ''' </summary>
   Public Sub SelectText(iSelectionStart As Integer, iSelectionLength As Integer)
      Try
         If mtxt.Selection Is Nothing Then
            Exit Sub
         End If

         With mtxt.Selection
            ' set start position
            .Length = 0
            .Start = iSelectionStart

            ' select new text
            .Length = iSelectionLength
         End With

      Catch ex As Exception
         gLogger.WriteException(ex, "Transcript", "SelectText")
      End Try
   End Sub

   ''' <summary>
   ''' Empty bracketing hooks. Callers wrap batches of edits in BeginUpdate/EndUpdate, but the calls
   ''' currently have no effect on the control.
   ''' </summary>
   Public Sub BeginUpdate()
      '' not supported - but in the interface
   End Sub

   Public Sub EndUpdate()
      '' not supported - but in the interface
   End Sub

   ''' <summary>
   ''' All three control events go to RedrawLineNumbers, so the side panel follows typing, caret
   ''' moves and scrolling.
   ''' </summary>
   Private Sub Transcript_Changed(sender As [Object], e As System.EventArgs) Handles mtxt.Changed
      RedrawLineNumbers()
   End Sub

   Private Sub Transcript_InputPositionChanged(sender As [Object], e As System.EventArgs) Handles mtxt.InputPositionChanged
      RedrawLineNumbers()
   End Sub

   Private Sub Transcript_VScroll(sender As [Object], e As System.EventArgs) Handles mtxt.VScroll
      RedrawLineNumbers()
   End Sub

   ''Function returns False if file save fails
   Public Function SaveTextFile(ByVal sTextFileName As String) As Boolean
      ' Saves as plain text and returns True whenever no exception occurs. That includes Cancel,
      ' or declining a new version, where nothing is written. If the file exists, Yes overwrites
      ' it and No offers to save a numbered copy instead.
      Try
         ' Check if file Exists & prompt User
         If IO.File.Exists(sTextFileName) Then
            Dim sName As String = Path.GetFileNameWithoutExtension(sTextFileName)
            Dim userChoice As MsgBoxResult = MsgBox("A file with the name: " & sName & " already exists, would you like to overwrite the existing file?" & vbCrLf _
                 & "Choosing No gives more options, Cancel exits the save process.", Microsoft.VisualBasic.MsgBoxStyle.YesNoCancel, "Save File")
            If userChoice = MsgBoxResult.Yes Then
                ' Overwrite the existing file with new file
                mtxt.Save(sTextFileName, StreamType.PlainText)
            ElseIf userChoice = MsgBoxResult.No Then
                Dim saveNewVersion As MsgBoxResult = MsgBox("Would you like to save a different version of the Transcript?", Microsoft.VisualBasic.MsgBoxStyle.YesNo, "Save New Version")
                If saveNewVersion = MsgBoxResult.Yes Then
                    'Creates a new version of the Transcript
                    Dim sDirPath As String = Path.GetDirectoryName(sTextFileName)

                    ' Candidates are the files in the folder whose name starts with the base
                    ' name and a hyphen. For base name "Depo", "Depo-2.txt" takes part in the
                    ' version search and "OldDepo-7.txt" does not.
                    Dim filesList As New List(Of String)
                    'Filter the list to get only the files that start with the specified name
                    filesList = Directory.GetFiles(sDirPath).Where(Function(i) Path.GetFileNameWithoutExtension(i).StartsWith(Path.GetFileNameWithoutExtension(sTextFileName) & "-", StringComparison.OrdinalIgnoreCase)).ToList()
                    'Find the greatest version number
                    Dim version As Integer = 1
                    Dim verList As New List(Of Integer)
                    For Each value In filesList
                        ' The version is the text after the last hyphen of the name without its
                        ' extension. "Depo-3" gives 3, while "Depo" (no hyphen) and "Depo-final"
                        ' (not a number) add nothing.
                        Dim verFile As String() = Path.GetFileNameWithoutExtension(value).Split(CChar("-"))
                        If verFile.Count > 1 Then
                            If Integer.TryParse(verFile.Last, version) Then
                                verList.Add(version)
                            End If
                        End If
                    Next
                    ' if there is a latest version add 1 to it, if not it is the first version
                    Dim newVer As Integer = 1
                    ' If versions 1 and 4 were found, the new copy gets 5. If none were found, it
                    ' gets 1.
                    If verList.Count > 0 Then
                        newVer = verList.Max + 1
                    End If

                    ' The copy always ends in ".txt" and stays in the same folder, whatever the
                    ' original extension. With highest version 2, "folder\Depo.rtf" becomes
                    ' "folder\Depo-3.txt".
                    Dim newFile As String = Path.GetDirectoryName(sTextFileName) + "\" + Path.GetFileNameWithoutExtension(sTextFileName) + "-" + newVer.ToString + ".txt"
                    ' Save the new version
                    mtxt.Save(newFile, StreamType.PlainText)

                End If
            End If
        Else
            'If the file doesn't exist already, save it with the same name
            mtxt.Save(sTextFileName, StreamType.PlainText)
        End If

        ' Return True If Save Successful
        Return True
        ' Catch all exceptions
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SaveTextFile")
      ' Return False If Save Unsuccessful
      Return False
    End Try
  End Function

  ''' <summary>
  ''' When there is no Selection, the getter ends without a Return and yields the default Color,
  ''' which is Color.Empty.
  ''' </summary>
  Public Property SelectionBackColor() As Color
    Get
      If mtxt.Selection IsNot Nothing Then
        Return mtxt.Selection.TextBackColor
      End If
    End Get
    Set(Value As Color)
      If mtxt.Selection IsNot Nothing Then
        mtxt.Selection.TextBackColor = Value
      End If
    End Set
  End Property

  Public Property SelectionForeColor() As Color
    Get
      If mtxt.Selection IsNot Nothing Then
        Return mtxt.Selection.ForeColor
      End If
    End Get
    Set(Value As Color)
      If mtxt.Selection IsNot Nothing Then
        mtxt.Selection.ForeColor = Value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Character count of the whole document. Returns 0, and logs, when the control or its TextChars
  ''' collection is missing or reading it throws.
  ''' </summary>
  Public ReadOnly Property TextLength As Integer
    Get
      Try
        If mtxt IsNot Nothing AndAlso mtxt.TextChars IsNot Nothing Then
          Return mtxt.TextChars.Count
        Else
          If mtxt Is Nothing Then
            gLogger.Write("mtxt is nothing - TextLength")
          Else
            gLogger.Write("mtxt.TextChars is nothing - TextLength")
          End If

          Return 0
        End If
      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "TextLength")
        Return 0
      End Try
    End Get
  End Property

  ''' <summary>
  ''' NoMessageBox keeps the control from showing its own dialog. Reverse and MatchCase are added
  ''' from the flags. Returns True when Find reports a position of 0 or more; on an exception it
  ''' returns Nothing, which converts to False.
  ''' </summary>
  Public Function FindTextEx(sText As String, fDown As Boolean, fMatchCase As Boolean) As Boolean
    Try

      ' set options
      Dim options As FindOptions = FindOptions.NoMessageBox
      If fDown = False Then options = options Or FindOptions.Reverse
      If fMatchCase = True Then options = options Or FindOptions.MatchCase
      ' If the current selection already equals the search text, the start moves one character in
      ' the search direction and the selection collapses, so a repeated Find Next does not hit the
      ' same match again.
      If SelectedText = sText Then
        ' search again
        If fDown = True Then
          mtxt.Selection.Start += 1
        Else
          mtxt.Selection.Start -= 1
        End If
        mtxt.Selection.Length = 0

      End If
      If gfLogState Then gLogger.Write("FIND: starts at: " & mtxt.Selection.Start.ToString & ".")
      Return (mtxt.Find(sText, mtxt.Selection.Start, options) >= 0)
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "FindTextEx")
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Only invalidates the panel. The Paint handler does the drawing and picks the painter from
  ''' mfLineNumbers and mfTimeStamps. Returns early when both flags are off or there is no panel.
  ''' </summary>
  Public Sub RedrawLineNumbers()
    Try
      If Not mfLineNumbers AndAlso Not mfTimeStamps Then
        Exit Sub
      End If

      If mpnlLineNumbers Is Nothing Then
        Exit Sub
      End If

      mpnlLineNumbers.Invalidate()
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "Redrawlinenumbers")
    End Try
  End Sub

  ''' <summary>
  ''' Painter for time stamps alone. It fills the panel with the background colour, then draws each
  ''' line's stamp at that line's vertical position, for a window of lines around the middle visible
  ''' line.
  ''' </summary>
  Private Sub drawTimeStamps(g As Graphics)
    Try
      If mfTimeStamps Then
        Dim cp As Integer = GetLineAtMiddleOfScrollPosition()

        Dim firstLine As Integer = Math.Max(cp - LinesPerPage, 1)
        Dim lastLine As Integer = cp + LinesPerPage + 1

        ' The base font size is scaled by the zoom percentage and floored. A 12 pt font gives 18
        ' at 150% zoom, and 10.8 floored to 10 at 90%. A result of 0 makes the Font constructor
        ' throw, which the outer Catch logs.
        Dim fontSize As Single = CSng(Math.Floor(CDbl(mtxt.Font.Size) * mtxt.ZoomFactor / 100))
        Dim fontName As String = mtxt.Font.Name
        Dim f As New Font(fontName, fontSize)

        '' convert dpi to twips
        Dim iDpiAdjust As Integer = CInt(1440 / g.DpiX)

        '' work out the box for the frame dialog
        Dim rNumbers As New Rectangle
        With rNumbers
          .X = 0
          .Y = 0
          .Width = mpnlLineNumbers.Width
          .Height = mpnlLineNumbers.Height
        End With

        '' paint
        Dim brush As New SolidBrush(mcolorNumbersBack)
        g.FillRectangle(brush, rNumbers)

        brush.Dispose()
        brush = New SolidBrush(mcolorNumbersFore)

        '' draw the numbers
        For iLine As Integer = firstLine To lastLine
          ' Drawing stops, for the whole paint, at the first index that is not below Lines.Count
          ' or has no line object.
          If mtxt Is Nothing OrElse mtxt.Lines Is Nothing OrElse mtxt.Lines.Count <= iLine OrElse mtxt.Lines(iLine) Is Nothing Then
            Exit For
          End If

          '' no translation due to margins

          '' adjust for zoom
          Dim newY As Single = CSng(((CDbl(mtxt.Lines(iLine).TextBounds.Top) / iDpiAdjust) - (CDbl(mtxt.ScrollLocation.Y) / iDpiAdjust) - 1) * (mtxt.ZoomFactor / 100))
          ' The line's top edge and the scroll offset are in twips. Dividing both by
          ' twips-per-pixel gives pixels; then 1 pixel is taken off and the result is scaled by
          ' zoom. At 96 dpi, iDpiAdjust is 15, so top 3000 and scroll 1500 give 200 - 100 - 1 = 99
          ' pixels at 100% zoom.
          Dim point As New PointF(0, newY)

          '' draw
          Dim sStamp As String = ""
          ' A cache holding at least n entries already has line n's stamp at index n-1.
          If (mTimeStamps.Count >= iLine) Then
            sStamp = CStr(mTimeStamps.Item(iLine - 1))
          Else
            ' Otherwise the handler is asked. The answer is cached only when it lands exactly at
            ' the end of the list (n = Count + 1), so indexes stay aligned with line numbers.
            ' Lines further ahead are asked again on every paint.
            RaiseEvent GetTimeStamp(iLine, sStamp)
            If iLine >= 1 AndAlso iLine <= (mTimeStamps.Count + 1) AndAlso
               Not mTimeStamps.IsFixedSize Then
                   mTimeStamps.Insert(iLine - 1, sStamp)
                 End If
          End If
          g.DrawString(sStamp, f, brush, point)
        Next iLine
        f.Dispose()
        brush.Dispose()
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "drawTimeStamps")
    End Try
  End Sub

  ''' <summary>
  ''' Painter for page/line numbers alone. It walks the same window of lines as drawTimeStamps,
  ''' counts lines within a page and starts a new page each time the counter reaches LinesPerPage.
  ''' </summary>
  Private Sub drawLineNumbering(g As Graphics)
    If mfLineNumbers Then
      If gfLogState Then gLogger.Write("Set Line Numbers!")
      Dim iStatus As String = "One"
      Try

        Dim cp As Integer = GetLineAtMiddleOfScrollPosition()

        Dim firstLine As Integer = Math.Max(cp - LinesPerPage, 1)
        Dim lastLine As Integer = cp + LinesPerPage + 1

        Dim iPage As Integer = CInt(Math.Floor(firstLine / LinesPerPage) + 1)
        Dim iLine As Integer = firstLine Mod LinesPerPage
        iStatus = "Two"

        Dim fontSize As Single = CSng(Math.Floor(CDbl(mtxt.Font.Size) * mtxt.ZoomFactor / 100))
        Dim fontName As String = mtxt.Font.Name
        Dim f As New Font(fontName, fontSize)

        '' convert dpi to twips
        Dim iDpiAdjust As Integer = CInt(1440 / g.DpiX)

        iStatus = "Three"

        '' work out the box for the frame dialog
        Dim rNumbers As New Rectangle
        With rNumbers
          .X = 0
          .Y = 0
          .Width = mpnlLineNumbers.Width
          .Height = mpnlLineNumbers.Height
        End With
        iStatus = "Four"

        '' paint
        Dim brush As New SolidBrush(mcolorNumbersBack)
        g.FillRectangle(brush, rNumbers)

        '' start one back if we are at the start of a page
        Dim iOnLine As Integer = iLine - 2

        iStatus = "Five"

        '' draw the numbers
        brush.Dispose()
        brush = New SolidBrush(mcolorNumbersFore)
        Dim sLnNums As String
        ' Each step advances iOnLine. When it reaches LinesPerPage, the page number goes up and
        ' the line number restarts at 1, and only that row shows the page number. Every other row
        ' shows just the padded line number.
        For iLineIndex As Integer = firstLine To lastLine
          ' The iStatus text is written to the log only when an exception is caught, to show how
          ' far painting got.
          iStatus = "On Line " & iLineIndex.ToString
          iOnLine += 1
          If iOnLine >= LinesPerPage Then
            iStatus = "In If " & iLineIndex.ToString
            iPage += 1
            iLine = 1
            iOnLine = 0
            sLnNums = Microsoft.VisualBasic.Right("0000000" & iPage.ToString, 4) & " " & Microsoft.VisualBasic.Right(" " & iLine.ToString, 2)
          Else
            iStatus = "In Else " & iLineIndex.ToString
            sLnNums = "     " & Microsoft.VisualBasic.Right(" " & iLine.ToString, 2)
          End If

          If mtxt Is Nothing OrElse mtxt.Lines Is Nothing OrElse mtxt.Lines.Count <= iLineIndex OrElse mtxt.Lines(iLineIndex) Is Nothing Then
            Exit For
          End If

          '' no translation due to margins

          '' adjust for zoom
          Dim newY As Single = CSng(((CDbl(mtxt.Lines(iLineIndex).TextBounds.Top) / iDpiAdjust) - (CDbl(mtxt.ScrollLocation.Y) / iDpiAdjust) - 1) * (mtxt.ZoomFactor / 100))
          iStatus = "Before Draw String" & iLineIndex.ToString
          Dim point As New PointF(0, newY)

          '' draw
          g.DrawString(sLnNums, f, brush, point)

          iLine += 1
        Next
        f.Dispose()
        brush.Dispose()
      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "drawLineNumbering")
        gLogger.Write("Status is: " & iStatus)
      End Try

    End If
  End Sub

  ''' <summary>
  ''' Painter used when both flags are on. It numbers lines the same way as drawLineNumbering,
  ''' fetches stamps the same way as drawTimeStamps, and draws both on one row.
  ''' </summary>
  Private Sub drawLineNumberingAndTimeStamps(g As Graphics)
    If mfLineNumbers AndAlso mfTimeStamps Then
      If gfLogState Then gLogger.Write("Set Line Numbers and Timestamps!")
      Dim iStatus As String = "One"
      Try

        Dim cp As Integer = GetLineAtMiddleOfScrollPosition()

        Dim firstLine As Integer = Math.Max(cp - LinesPerPage, 1)
        Dim lastLine As Integer = cp + LinesPerPage + 1

        Dim iPage As Integer = CInt(Math.Floor(firstLine / LinesPerPage) + 1)
        Dim iLine As Integer = firstLine Mod LinesPerPage
        iStatus = "Two"

        Dim fontSize As Single = CSng(Math.Floor(CDbl(mtxt.Font.Size) * mtxt.ZoomFactor / 100))
        Dim fontName As String = mtxt.Font.Name
        Dim f As New Font(fontName, fontSize)

        '' convert dpi to twips
        Dim iDpiAdjust As Integer = CInt(1440 / g.DpiX)

        iStatus = "Three"

        '' work out the box for the frame dialog
        Dim rNumbers As New Rectangle
        With rNumbers
          .X = 0
          .Y = 0
          .Width = mpnlLineNumbers.Width
          .Height = mpnlLineNumbers.Height
        End With
        iStatus = "Four"

        '' paint
        Dim brush As New SolidBrush(mcolorNumbersBack)
        g.FillRectangle(brush, rNumbers)

        '' start one back if we are at the start of a page
        Dim iOnLine As Integer = iLine - 2

        iStatus = "Five"

        '' draw the numbers
        brush.Dispose()
        brush = New SolidBrush(mcolorNumbersFore)
        Dim sLnNums As String
        ' iOnLine starts two below iLine, so the first increment leaves it one below iLine. A page
        ' break then falls when the running count reaches LinesPerPage.
        For iLineIndex As Integer = firstLine To lastLine
          iStatus = "On Line " & iLineIndex.ToString
          iOnLine += 1
          If iOnLine >= LinesPerPage Then
            iStatus = "In If " & iLineIndex.ToString
            iPage += 1
            iLine = 1
            iOnLine = 0
            sLnNums = Microsoft.VisualBasic.Right("0000000" & iPage.ToString, 4) & " " & Microsoft.VisualBasic.Right(" " & iLine.ToString, 2)
          Else
            iStatus = "In Else " & iLineIndex.ToString
            sLnNums = "     " & Microsoft.VisualBasic.Right(" " & iLine.ToString, 2)
          End If

          If mtxt Is Nothing OrElse mtxt.Lines Is Nothing OrElse mtxt.Lines.Count <= iLineIndex OrElse mtxt.Lines(iLineIndex) Is Nothing Then
            Exit For
          End If

          '' no translation due to margins

          '' adjust for zoom
          Dim newY As Single = CSng(((CDbl(mtxt.Lines(iLineIndex).TextBounds.Top) / iDpiAdjust) - (CDbl(mtxt.ScrollLocation.Y) / iDpiAdjust) - 1) * (mtxt.ZoomFactor / 100))
          iStatus = "Before Draw String" & iLineIndex.ToString
          Dim point As New PointF(0, newY)

          '' draw
          Dim sStamp As String = ""
          If (mTimeStamps.Count >= iLineIndex) Then
            sStamp = CStr(mTimeStamps.Item(iLineIndex - 1))
          Else
            RaiseEvent GetTimeStamp(iLineIndex, sStamp)
            If iLineIndex >= 1 AndAlso iLineIndex <= (mTimeStamps.Count + 1) AndAlso
               Not mTimeStamps.IsFixedSize Then
              mTimeStamps.Insert(iLineIndex - 1, sStamp)
            End If
          End If
          ' Each row is the stamp text, a space, then the page/line column. Rows without a cached
          ' or supplied stamp start with just the space.
          g.DrawString(sStamp & " " & sLnNums, f, brush, point)

          iLine += 1
        Next
        f.Dispose()
        brush.Dispose()
      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "drawLineNumberingAndTimeStamps")
        gLogger.Write("Status is: " & iStatus)
      End Try

    End If
  End Sub

  'Sets Current Font of Rich Control
  Public Sub SetFont(sName As String, siSize As Short, fBold As Boolean, _
                     fItalic As Boolean, fUnderline As Boolean)
    ' Builds the style by OR-ing the three flags, then replaces the control's whole base Font
    ' through the Font property, not just the selection. A font name or size the Font constructor
    ' rejects is logged and the old font stays.
    Try
      ' form the font style
      Dim FontStyle As FontStyle = FontStyle.Regular
      If fBold Then FontStyle = (FontStyle Or FontStyle.Bold)
      If fItalic Then FontStyle = (FontStyle Or FontStyle.Italic)
      If fUnderline Then FontStyle = (FontStyle Or FontStyle.Underline)

      ' do it
      Font = New Font(sName, siSize, FontStyle, GraphicsUnit.Point)
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SetFont")
    End Try
  End Sub

  ''' <summary>
  ''' Formats only the current selection, and does nothing when there is none.
  ''' </summary>
  Public Sub SetSelectionFont(sName As String, siSize As Short, fBold As Boolean, _
                              fItalic As Boolean, fUnderline As Boolean)
    Try
      If mtxt.Selection Is Nothing Then
        Exit Sub
      End If

      With mtxt.Selection
        .FontName = sName
        ' siSize is passed through unscaled, whereas the SelectionFont setter multiplies points by
        ' 20. Callers of this method must therefore supply the value in the control's own FontSize
        ' unit.
        .FontSize = CInt(siSize)
        .Bold = fBold
        .Italic = fItalic
        ' True maps to SingleThick and False to None, the same mapping the FontUnderline setter
        ' uses.
        .Underline = CType(IIf(fUnderline, FontUnderlineStyle.SingleThick, FontUnderlineStyle.None), TXTextControl.FontUnderlineStyle)
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SetSelectionFont")
    End Try
  End Sub

  ''' <summary>
  ''' Replaces the whole document. Nothing, an empty path or a missing file is logged and gives
  ''' False without touching the control.
  ''' </summary>
  Public Function LoadFile(sRichTextFile As String) As Boolean
    Try
      '' if we are loading it, then it must exist
      If sRichTextFile Is Nothing OrElse sRichTextFile.Length = 0 OrElse
         Not IO.File.Exists(sRichTextFile) Then
        If sRichTextFile Is Nothing Then
            gLogger.Write("ERROR: Load File called with bad file name.")
        Else
            gLogger.Write("ERROR: Load File called with bad file name: " & sRichTextFile)
        End If
            Return False
      End If

      ' The extension is compared case-insensitively: ".rtf" or ".RTF" loads as rich text, and any
      ' other extension loads as plain text.
      If Path.GetExtension(sRichTextFile).ToUpper = ".RTF" Then
        mtxt.Load(sRichTextFile, StreamType.RichTextFormat)
      Else
        mtxt.Load(sRichTextFile, StreamType.PlainText)
      End If
      Return True
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "LoadFile")
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Has no existence check, unlike LoadFile. A bad path fails inside Load, is logged, and gives
  ''' False.
  ''' </summary>
  Public Function LoadTextFile(sTextFile As String) As Boolean
    Try
      mtxt.Load(sTextFile, StreamType.PlainText)
      Return True
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "LoadTextFile")
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Colours a character range and then puts the user's selection and scroll position back.
  ''' fForeground chooses between text colour and background colour.
  ''' </summary>
  Public Function TextColorChange(fForeground As Boolean, NewColor As Color, _
         iStart As Integer, iLength As Integer) As Boolean

    '' save state
    Dim fOk As Boolean = True
    ' Negative arguments return False before anything is pushed, so no save is left without its
    ' restore.
    If iStart < 0 OrElse iLength < 0 Then
      '' something wrong
      Return False
    End If

    BeginUpdate()
    ' The save comes before the Try and the restore after it, so the stack stays balanced even
    ' when setting the colour throws.
    SaveSelection()

    Try
        SelectText(iStart, iLength)

        If fForeground Then
            mtxt.Selection.ForeColor = NewColor
        Else
            mtxt.Selection.TextBackColor = NewColor
        End If
    Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "TextColorChange")
        fOk = False
    End Try

    '' get back
    RestoreSelection()
    EndUpdate()

    Return fOk
  End Function

  ''' <summary>
  ''' Removes the last iCount characters by selecting them and replacing them with empty text. Zero
  ''' or negative counts do nothing.
  ''' </summary>
  Public Sub TrimEnd(iCount As Integer)
    Try
      If iCount <= 0 Then
        Exit Sub
      End If

      '' select what we want to trim and take it out
      SelectText(Me.TextLength - iCount, iCount)

      mtxt.Selection.Text = ""
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "TrimEnd")
    End Try
  End Sub

  '           beginning of word                    finish with 0 length selection
  Public Sub SelectWord(Optional fAllowMinus As Boolean = False, Optional fAllowPunctuation As Boolean = False)
    ' In page view the whole job goes to OldSelectWord, which scans the text one character at a
    ' time instead of line by line.
    If mtxt.ViewMode = TXTextControl.ViewMode.PageView Then
      '' old version is much better in Page View Mode
      Call OldSelectWord(fAllowMinus, fAllowPunctuation)
      Exit Sub
    End If

    Dim iStatus As Integer
    Dim sLine As String = ""
    Dim iLine As Integer
    Dim iLineStart As Integer
    Dim iCharPos As Integer
    Dim iOriginalStart As Integer

    ' Scans line by line, using a line's text and its zero-based start (the 1-based Start minus
    ' 1), so iCharPos - iLineStart indexes sLine. The steps are: back to whitespace or the line
    ' start, forward over whitespace (possibly into later lines), forward over word characters,
    ' then select. Example: one line "the cat" with the caret at 5 stops the back scan on the
    ' space at 3, moves to 4, and selects (4, 3), which is "cat".
    Try


      Dim iStartPos As Integer = 0
      Dim iEndPos As Integer = 0

      ' If the character just before the caret is not whitespace and the one after it is, the
      ' caret is at the end of a word. Stepping back one starts the scan inside that word rather
      ' than on the following space.
      iCharPos = mtxt.InputPosition.TextPosition
      'Make double clicks on words immediately preceded by whitespace grab the
      'whitespace before the word as well.
      If (iCharPos > 0 _
        AndAlso Not TextUtils.IsWhiteSpace(GetCharacterOneBased(iCharPos)) _
        AndAlso TextUtils.IsWhiteSpace(GetCharacterOneBased(iCharPos + 1))) Then
        iCharPos = iCharPos - 1
      End If
      ' Kept only for the error log in the Catch block.
      iOriginalStart = iCharPos

      '' maybe a paste took place here
      '' The code below will cause an error on a navigation method
      '' because there is no input position

      '' we are going to step back and find a blank
      iStatus = 1

      ' InputPosition.Line is used directly as an index into mtxt.Lines, so both are treated as
      ' 1-based here.
      iLine = mtxt.InputPosition.Line
      iStatus = 2

      With mtxt.Lines(iLine)

        iStatus = 3
        iLineStart = .Start - 1
        iStatus = 4
        sLine = .Text
      End With
      iStatus = 5
      ' The back scan stops at the line's start or on a whitespace character, leaving iCharPos
      ' there.
      For iCharPos = iCharPos To 1 Step -1
        If iCharPos = iLineStart OrElse
            TextUtils.IsWhiteSpace(sLine(iCharPos - iLineStart)) Then
          Exit For
        End If
      Next

      '' might have hit a blank - keep going
      iStatus = 6
      ' Skips whitespace. When a line's text runs out, the scan continues at the start of the next
      ' line. Past the last line, sLine is emptied, so the check below selects nothing.
      While iCharPos - iLineStart < sLine.Length
        If Not TextUtils.IsWhiteSpace(sLine(iCharPos - iLineStart)) Then
          Exit While
        Else
          iCharPos = iCharPos + 1
          If iCharPos - iLineStart >= sLine.Length Then
            iLine += 1
            If iLine <= mtxt.Lines.Count Then
              iStatus = 7
              With mtxt.Lines(iLine)

                iLineStart = .Start - 1
                sLine = .Text
                iCharPos = iLineStart
              End With
            Else
              iStatus = 8
              sLine = ""
              Exit While
            End If

          End If
        End If

      End While

      '' good - weve found a beginning
      '' save it
      iStatus = 9

      ' Saved as the word's start. The following length check leaves the selection unchanged when
      ' the whitespace skip ran off the end of the text.
      iStartPos = iCharPos

      '' now move to the end of the word
      '' should be at iCharPos - iLineStart = Start of word in sLine
      If iCharPos - iLineStart < sLine.Length Then
        iStatus = 10

        ' A word ends at whitespace. It also ends at a character TextUtils.IsPunctuation accepts
        ' (with Not fAllowMinus passed to it), unless fAllowPunctuation is set.
        While iCharPos - iLineStart < sLine.Length
          If (TextUtils.IsWhiteSpace(sLine(iCharPos - iLineStart)) OrElse
              (Not fAllowPunctuation AndAlso
               TextUtils.IsPunctuation(sLine(iCharPos - iLineStart), Not fAllowMinus, False))) Then
            Exit While
          Else
            iEndPos += 1
            iCharPos = iCharPos + 1
            ' A word can continue at the start of the next line. iEndPos keeps counting, so the
            ' selection length covers both parts.
            If iCharPos - iLineStart >= sLine.Length Then
              iLine += 1
              If iLine <= mtxt.Lines.Count Then
                iStatus = 11
                With mtxt.Lines(iLine)
                  iLineStart = .Start - 1
                  sLine = .Text
                  iCharPos = iLineStart
                End With
              Else
                'If there is no next line
                iStatus = 12
                sLine = ""
                Exit While
              End If
            End If
          End If
        End While
        ' iEndPos counts only the word characters seen, and the selection runs that many
        ' characters from iStartPos.
        SelectText(iStartPos, iEndPos)
      Else
        '  something is wrong - stay put
      End If
      iStatus = 13
    Catch ex As Exception
      ' Logs the step reached and the scan positions, so a failed word selection can be traced
      ' back to its line and offset.
      gLogger.Write("ERROR: Status is " & iStatus.ToString)
      If sLine Is Nothing Then
        gLogger.Write("sLine was Nothing")
      Else
        gLogger.Write("sLine was: " & sLine & ".")
        gLogger.Write("sLine Length: " & sLine.Length.ToString)
      End If
      gLogger.Write("Line Number: " & iLine.ToString)
      gLogger.Write("Line Start: " & iLineStart.ToString)
      gLogger.Write("Char pos is: " & iCharPos.ToString)
      gLogger.Write("Original Start: " & iOriginalStart.ToString)
      gLogger.WriteException(ex, "Transcript", "SelectWord")
    End Try
  End Sub

  '           beginning of word                    finish with 0 length selection
  Public Sub OldSelectWord(fAllowMinus As Boolean, fAllowPunctuation As Boolean)
    ' Older whole-text word selection, used in page view. It reads characters through
    ' GetCharacterOneBased, so i is a 1-based character number while SelectText takes zero-based
    ' starts. Example: "the cat" with Start 5 stops on the space at 4, skips to "c" at 5, then
    ' selects (4, 3), which is "cat".
    Try
      Dim iStart As Integer = 0
      Dim iEnd As Integer = 0

      '' find start of the word
      Dim i As Integer = mtxt.Selection.Start
      While i > 1
        '' get the character here
        If (TextUtils.IsWhiteSpace(GetCharacterOneBased(i))) Then
          Exit While
        End If
        i -= 1
      End While

      '' might have hit a blank - keep going
      While i <= TextLength AndAlso (TextUtils.IsWhiteSpace(GetCharacterOneBased(i)))
        i += 1
      End While

      '' good - weve found a beginning
      '' save it
      iStart = i - 1

      '' now move to the end of the word
      If i > TextLength Then
        ' Only whitespace remained after the start, so the selection is left as it was.
        Exit Sub
      End If

      ' Counts word characters up to whitespace or, unless fAllowPunctuation is set, punctuation.
      ' The count becomes the selection length.
      While i <= TextLength
        '' get the character
        If TextUtils.IsWhiteSpace(GetCharacterOneBased(i)) OrElse
           (Not fAllowPunctuation AndAlso _
               TextUtils.IsPunctuation(GetCharacterOneBased(i), Not fAllowMinus, False)) Then
          Exit While
        Else
          iEnd += 1
        End If
        i += 1
      End While
      '' got the end
      SelectText(iStart, iEnd)

    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SelectWord")
    End Try
  End Sub

  '  to avoid the base zero when counting characters
  Private Function GetCharacterOneBased(iPosition As Integer) As String
    '' avoid exceptions
    Try
      ' Position 0, positions past the last character and any failure all return "". The scanning
      ' loops can therefore step one past either end without throwing.
      If iPosition = 0 OrElse _
         iPosition > mtxt.TextChars.Count Then
        Return ""
      Else
        Return mtxt.TextChars.Item(iPosition).Char.ToString
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "GetCharacter")
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Moves the start by one. If Start does not change, it tries offsets of 2 and then 3 from the
  ''' original position. Returns False only when none of these moved it; the navigation loops stop
  ''' on that result.
  ''' </summary>
  Public Function MoveSelectionStart(fForward As Boolean) As Boolean
    Try
      With mtxt.Selection
        Dim iStart As Integer = .Start
        If fForward Then
          .Start += 1
        Else
          .Start -= 1
        End If

        '' need to check for unicode characters
        '' for things like apostrophes
        'If so, we need bump it up an extra 1 to get past it.
        If .Start = iStart Then
          ' The comment above explains the larger jumps; each attempt is measured from the
          ' original iStart, not added to the previous attempt.
          If fForward Then
            .Start += 2
          Else
            .Start -= 2
          End If
          If .Start = iStart Then
            If fForward Then
              .Start += 3
            Else
              .Start -= 3
            End If
          End If
        End If

        '' did we have any luck?
        Return .Start <> iStart
      End With

    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "MoveSelectionStart")
      Return False
    End Try
  End Function

  ''' <summary>
  ''' With an empty selection, first selects the word at the caret. It then returns the selected
  ''' text, or "" if nothing could be selected or an error occurred. The word stays selected
  ''' afterwards.
  ''' </summary>
  Public Function GetSelection(Optional fAllowMinus As Boolean = False, Optional fAllowPunctuation As Boolean = False) As String
    '' get the selected text
    '' if a selection already exists, just return that (?)
    '' otherwise select a word at the position and get that (?)
    '' what would the prefered action be in this situation?
    Try
      ' An existing non-empty selection is returned as it is, even if it spans several words.
      If mtxt.Selection.Length = 0 Then
        '' extend the selection to cover the current punctuation word
        SelectWord(fAllowMinus, fAllowPunctuation)
      End If

      '' get the text
      Return SelectedText
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "GetSelection")
      Return ""
    End Try

  End Function

  ''' <summary>
  ''' Returns re-cased text and does not write it into the control. If the first letter is upper
  ''' case the whole text is lowered ("Smith Jones" gives "smith jones"); otherwise it is
  ''' proper-cased ("smith jones" gives "Smith Jones"). With fSaveAndRestoreSelection, the word
  ''' selection made by GetSelection is undone before returning.
  ''' </summary>
  Public Function InitialCaps(Optional fSaveAndRestoreSelection As Boolean = False) As String
    '' if we save and restore the selection the equivalent of a batch is
    '' available - otherwise everything is together
    BeginUpdate()
    If fSaveAndRestoreSelection Then
      SaveSelection()
    End If

    Dim sValue As String = ""

    Try
      sValue = Me.GetSelection(True, False)

      '' check for null - may happen if called at end of text etc
      If sValue IsNot Nothing AndAlso sValue.Length > 0 Then
        '' do we have upper case letters?
        '' or mixed case
        '' either change every first capital letter to upper case
        '' or change everything else to lower case
        If TextUtils.IsUpperCase(FirstAlpha(sValue)) Then
          ' StrConv lowercases the whole text, not just the first letter.
          sValue = StrConv(sValue, VbStrConv.Lowercase)
        Else
          sValue = StrConv(sValue, VbStrConv.ProperCase)
        End If
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "InitialCaps")
    End Try

    If fSaveAndRestoreSelection Then
      RestoreSelection()
    End If
    EndUpdate()
    InitialCaps = sValue
  End Function

  ''' <summary>
  ''' Same toggle as InitialCaps but for the whole word: "Abc" gives "abc" and "abc" gives "ABC".
  ''' The test uses the first ASCII letter, so "3rd" counts as lower case and becomes "3RD".
  ''' </summary>
  Public Function AllCaps(Optional fSaveAndRestoreSelection As Boolean = False) As String
    '' if we save and restore the selection the equivalent of a batch is
    '' available - otherwise everything is together
    BeginUpdate()
    If fSaveAndRestoreSelection Then
      SaveSelection()
    End If

    Dim sValue As String = ""
    Try
      sValue = Me.GetSelection(True, False)

      '' check for null - may happen if called at end of text etc
      If sValue IsNot Nothing Then
        '' do we have upper case letters?
        '' or mixed case
        '' either change every first capital letter to upper case
        '' or change everything else to lower case
        If TextUtils.IsUpperCase(FirstAlpha(sValue)) Then
          sValue = sValue.ToLower
        Else
          sValue = sValue.ToUpper
        End If
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "AllCaps")
    End Try
    If fSaveAndRestoreSelection Then RestoreSelection()
    EndUpdate()
    AllCaps = sValue
  End Function

  ''' <summary>
  ''' Returns the word with its hyphens removed ("co-op" gives "coop"). A word without hyphens is
  ''' handed to TextUtils.Stitch with fCapWord, and the value returned is sValue after that call.
  ''' </summary>
  Public Function StitchWord(fSaveAndRestoreSelection As Boolean, fCapWord As Boolean) As String
    '' if we save and restore the selection the equivalent of a batch is
    '' available - otherwise everything is together
    BeginUpdate()
    If fSaveAndRestoreSelection Then
      SaveSelection()
    End If
    Dim sValue As String = ""
    Try
      sValue = Me.GetSelection(True, False)
      '' check for null - may happen if called at end of text etc
      If sValue IsNot Nothing AndAlso sValue.Length > 0 Then
        If InStr(sValue, "-") > 0 Then
          '' dash it
          sValue = sValue.Replace("-", "")
        Else
          TextUtils.Stitch(sValue, fCapWord)
        End If
      End If

    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "StitchWord")
    End Try
    If fSaveAndRestoreSelection Then RestoreSelection()
    EndUpdate()
    StitchWord = sValue
  End Function

  ''' <summary>
  ''' Toggles delimiters around the word at the caret and returns the replacement text for the
  ''' caller to insert. Both delimiters must be one character; an empty trailing delimiter reuses
  ''' the leading one, and anything else returns "". Example: "(abc)" gives "abc" and "abc" gives
  ''' "(abc)".
  ''' </summary>
  Public Function EncloseWord(sDelim As String, sTrailingDelim As String) As String
    Try
      '' parameter check
      If sTrailingDelim.Length = 0 Then sTrailingDelim = sDelim
      If sDelim.Length <> 1 OrElse sTrailingDelim.Length <> 1 Then
        Return ""
      End If

      '' lets go
      BeginUpdate()
      ' Only the comma case lets punctuation into the word, so an existing trailing comma ends up
      ' inside the selection where it can be found.
      Dim fAllowPunctuation As Boolean = ("," = sDelim)
      Dim sSelection As String = GetSelection(True, fAllowPunctuation)

      If sSelection IsNot Nothing Then
        Dim fAbort As Boolean
        '' special case for ","
        '' only stick it on if we find it at the start and end
        If sDelim = "," Then
          ' The comma case may widen the selection around existing commas and spaces. The returned
          ' text is meant to replace exactly that widened range.
          Dim iStart As Integer = mtxt.Selection.Start
          Dim iLength As Integer = mtxt.Selection.Length

          '' first check back one character
          mtxt.Selection.Length = 1
          ' A length of 1 at the unchanged start looks at the first character of the current
          ' selection.
          If SelectedText = "," Then

            '' got one here - remove it and include it as the delimeter on return
            sSelection = Mid(sSelection, 2)
            fAbort = True
          ElseIf mtxt.Selection.Start >= 2 Then
            '' try two back (first test may have found a space not a comma)
            mtxt.Selection.Start = iStart - 2
            ' Looks two characters before the start. For "said, John" with "John" at 6, position 4
            ' holds the comma. The range then widens to ", John" and the replacement is " John",
            ' which removes the comma.
            mtxt.Selection.Length = 1
            If SelectedText = "," Then
              iStart -= 2
              iLength += 2
              sSelection = " " & sSelection
              fAbort = True
            End If
          End If

          '' trailing comma
          If Microsoft.VisualBasic.Right(sSelection, 1) = "," Then
            '' remove it
            sSelection = Microsoft.VisualBasic.Left(sSelection, sSelection.Length - 1)
            ' A comma at the end of the selection is cut from the replacement and blocks the add
            ' branch, so repeating the command removes commas instead of stacking them.
            fAbort = True
          End If

          '' put the selection back to what it should have been
          If Not fAbort Then

            '' nothing special - add it back
            '' leading comma
            If iStart >= 1 Then
              ' The add branch. If a space precedes the word, the range widens to take it in.
              ' "said John" with "John" at 5 becomes range " John" with replacement ", John,". At
              ' position 0 only the trailing comma is added.
              mtxt.Selection.Start = iStart - 1
              mtxt.Selection.Length = 1
              If SelectedText = " " Then
                iStart -= 1
                iLength += 1
              End If
              sSelection = ", " & sSelection
            End If

            '' trailing comma
            sSelection &= ","
          End If

          '' set the selection
          mtxt.Selection.Start = iStart
          ' Re-applies the possibly widened range, so the caller's replacement also covers the
          ' commas and spaces counted above.
          mtxt.Selection.Length = iLength

        ElseIf (Microsoft.VisualBasic.Left(sSelection, 1) = sDelim AndAlso _
               Microsoft.VisualBasic.Right(sSelection, 1) = sTrailingDelim) And _
               sSelection.Length > 2 Then
          ''remove enclosing
          sSelection = Mid(sSelection, 2, sSelection.Length - 2)
        Else
          '' add the enlosing
          sSelection = sDelim & sSelection & sTrailingDelim
        End If
      End If

      '' finished
      EndUpdate()
      Return sSelection
    Catch ex As Exception
      gLogger.WriteException(ex, "JobEditor", "EncloseWord")
      Return Nothing
    End Try
  End Function

  '   Maybe we should have a function to extract punctuation
  '             remember the punctuation
  '             add the append to the word
  '             

  '  Append BEFORE the punctuation - even if we select from space to punctuation
  Public Function AppendToWord(Optional fSaveAndRestoreSelection As Boolean = False, Optional sSuffix As String = "") As String
    '' if we save and restore the selection the equivalent of a batch is
    '' available - otherwise everything is together
    Dim sValue As String = ""
    ' Selects the word without punctuation, so the suffix goes before any following punctuation.
    ' Returns the new word text, or "" if no word was found, and leaves the insertion to the
    ' caller.
    If fSaveAndRestoreSelection Then
      SaveSelection()
    End If
    BeginUpdate()

    Try
      '' check for null - may happen if called at end of text etc
      SelectWord(True, False)
      With mtxt.Selection
        If .Length > 0 Then

          ' A word that already ends with the suffix, in any case, loses it. "cats" with suffix
          ' "s" gives "cat", and "dog's" with "'s" gives "dog".
          If (.Length >= sSuffix.Length _
              AndAlso Microsoft.VisualBasic.Right(SelectedText, sSuffix.Length).ToUpper = sSuffix.ToUpper) Then

            ''remove enclosing
            sValue = Microsoft.VisualBasic.Left(SelectedText, .Length - sSuffix.Length)
          ' For "'s", a word ending in S gets only an apostrophe: "James" gives "James'".
          ElseIf .Length >= sSuffix.Length AndAlso sSuffix = "'s" _
              AndAlso Microsoft.VisualBasic.Right(SelectedText, 1).ToUpper = "S" Then
            sValue = SelectedText & "'"
          ' A word ending in "s'" loses the apostrophe: "James'" gives "James". Repeated use
          ' therefore cycles between the two forms.
          ElseIf .Length >= sSuffix.Length AndAlso sSuffix = "'s" _
              AndAlso Microsoft.VisualBasic.Right(SelectedText, 2).ToUpper = "S'" Then
            sValue = Microsoft.VisualBasic.Left(SelectedText, .Length - 1)
          Else
            ' Otherwise the suffix is appended, upper-cased when the word's last letter is upper
            ' case: "SMITH" gives "SMITH'S".
            If Char.IsUpper(Microsoft.VisualBasic.Right(SelectedText, 1), 0) Then
              sValue = SelectedText & sSuffix.ToUpper
            Else
              sValue = SelectedText & sSuffix
            End If
          End If

        End If
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "AppendToWord")
    End Try

    '' get back
    EndUpdate()
    If fSaveAndRestoreSelection Then RestoreSelection()
    Return sValue
  End Function

  Public Function SingleQuoteWord() As String
    SingleQuoteWord = EncloseWord("'", "")
  End Function

  Public Function DoubleQuoteWord() As String
    DoubleQuoteWord = EncloseWord("""", "")
  End Function
  ''' <summary>
  ''' Looks at a short window of text before iStartPos to find where a period could follow the last
  ''' word. It returns that absolute position, or -1 when the last word already ends in . : ? ! ; or
  ''' no window is available. The selection is left collapsed at iStartPos.
  ''' </summary>
  Public Function SetPreviousPunctuationMacro(iStartPos As Integer, MarkerStartChar As String) As Integer
    BeginUpdate()
    Dim InsertionPos As Integer = -1

    Try
      Dim CurrentStart As Integer = Me.SelectionStart
      Dim CurrentLength As Integer = Me.SelectionLength

      Dim sPrevWords As String = ""

      Dim SelStartIndex As Integer = -1
      ' The window is 7 characters once iStartPos is 7 or more, and 4 characters from 4 to 6.
      ' Positions below 4 read nothing, and the method returns -1.
      If iStartPos >= 7 Then
        SelStartIndex = iStartPos - 7
      ElseIf iStartPos >= 4 Then
        SelStartIndex = iStartPos - 4
      ElseIf iStartPos > 3 Then
        SelStartIndex = iStartPos - 3
      End If

      If SelStartIndex >= 0 Then
        Me.SelectionLength = 0
        Me.SelectionStart = SelStartIndex
        Me.SelectionLength = iStartPos - SelStartIndex

        sPrevWords = Me.SelectedText
        If gfLogState Then
          gLogger.Write("iStartPos: " & iStartPos.ToString)
          gLogger.Write("SelectedText: " & sPrevWords)
        End If

        Me.SelectionStart = iStartPos
        Me.SelectionLength = 0
      End If

      Dim insertionIndex As Integer = -1

      ' Walks back from the end of the window. The first whitespace character that follows a
      ' non-whitespace character marks the insertion point. Example: window "e word " gives index
      ' 6, just after "word". A window ending in a letter, as in "e words", gives the window
      ' length, which is iStartPos itself.
      For i As Integer = sPrevWords.Length - 1 To 1 Step -1
        If Char.IsWhiteSpace(sPrevWords(i)) _
            AndAlso Not Char.IsWhiteSpace(sPrevWords(i - 1)) Then

          If (sPrevWords(i - 1) = "." _
              OrElse sPrevWords(i - 1) = ":" _
              OrElse sPrevWords(i - 1) = "?" _
              OrElse sPrevWords(i - 1) = "!" _
              OrElse sPrevWords(i - 1) = ";") Then
            Exit For

          Else
            insertionIndex = i
            If gfLogState Then
              gLogger.Write("Insertion I section i: " & i.ToString)
            End If
            Exit For
          End If

        ElseIf i = sPrevWords.Length - 1 AndAlso Not Char.IsWhiteSpace(sPrevWords(i)) Then
          '' If it has no white space and it's at the beginning
          If (sPrevWords(i) = "." _
              OrElse sPrevWords(i) = ":" _
              OrElse sPrevWords(i) = "?" _
              OrElse sPrevWords(i) = "!" _
              OrElse sPrevWords(i) = ";") Then
            '' if there are just Punctuation then no text can be inserted
            Exit For
          Else
            insertionIndex = sPrevWords.Length
            If gfLogState Then
              gLogger.Write("Insertion Length Index: " & sPrevWords.Length.ToString)
            End If
            Exit For
          End If
        End If
      Next

      If insertionIndex <> -1 Then
        If Me.SelectedText <> "" Then
          If gfLogState Then
            gLogger.Write("insertion index: " & insertionIndex.ToString)
          End If
          sPrevWords.Insert(insertionIndex, ".")
        End If
        ' The window start plus the index gives the absolute position. A window starting at 13
        ' with index 6 gives 19.
        InsertionPos = SelStartIndex + insertionIndex
      End If

    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SetPreviousPunctuationMacro")
    End Try

    EndUpdate()
    Return InsertionPos
  End Function

  ''' <summary>
  ''' Deletes the word at the caret, then deletes following whitespace and punctuation one character
  ''' at a time until a word character or the end of the text. The caret is left collapsed at the
  ''' deletion point.
  ''' </summary>
  Public Sub DeleteWord()
    BeginUpdate()
    Try
      GetSelection(False, False)
      Me.SelectedText = ""
      mtxt.Selection.Length = 1
      While TextUtils.IsWhiteSpace(Me.SelectedText) OrElse _
            TextUtils.IsPunctuation(Me.SelectedText, True, False)
        Me.SelectedText = ""
        mtxt.Selection.Length = 1
        ' When the control cannot extend the selection, as at the end of the text, the length
        ' stays 0 and the loop ends.
        If mtxt.Selection.Length = 0 Then Exit While
      End While
      mtxt.Selection.Length = 0
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "DeleteWord")
    End Try

    EndUpdate()
  End Sub

  Public Function CommaEnclose() As String
    CommaEnclose = EncloseWord(",", "")
  End Function

  Public Function ParensEnclose() As String
    ParensEnclose = EncloseWord("(", ")")
  End Function

  Public Function BracketEnclose() As String
    BracketEnclose = EncloseWord("[", "]")
  End Function

  ''' <summary>
  ''' Returns the punctuation plus the spaces needed so that exactly two spaces separate it from the
  ''' next word. Through ByRef it also reports the caret position and the letter to capitalize with
  ''' its position. Caret before "next" gives ".  " and "n" at the caret. Before " next" it gives ".
  ''' " and "n" one further on. Before "  next" it gives "." and "n" two further on.
  ''' </summary>
  Public Function SentenceEnd(sPunct As String, ByRef iStartPosition As Integer, ByRef iCapLetterPosition As Integer, ByRef sCapLetter As String) As String
    Dim sAppend As String = ""
    sCapLetter = ""
    BeginUpdate()
    Try
      With mtxt
        ' get the start point
        iStartPosition = .Selection.Start

        ' want to look for the next character that is not a space
        ' offset starts with 0 but may be plus 1 as required
        .Selection.Length = 1
        ' Reading SelectionLength guards the end of the text, where a one-character selection
        ' cannot be made and the else branch runs.
        If SelectionLength = 1 AndAlso SelectedText <> " " Then
          ' we have hit a letter - can add the punctuation and blank
          ' then capitalize it
          sAppend &= "  "
          sCapLetter = SelectedText
          iCapLetterPosition = .Selection.Start
        Else
          .Selection.Length = 0
          .Selection.Start = iStartPosition + 1
          .Selection.Length = 1
          ' One space is present, so one more is appended and the letter after it is the one to
          ' capitalize.
          If SelectedText <> " " Then
            sAppend &= " "
            If sCapLetter.Length = 0 Then

              sCapLetter = SelectedText
              iCapLetterPosition = .Selection.Start
            End If
          End If

          ' Two spaces are present, so no spaces are added and the capital letter is taken two
          ' characters on.
          If sCapLetter.Length = 0 Then
            .Selection.Length = 0
            .Selection.Start = iStartPosition + 2
            .Selection.Length = 1
            sCapLetter = SelectedText
            iCapLetterPosition = .Selection.Start
          End If
        End If

        .Selection.Length = 0
        ' The caret is put back collapsed at its starting point, so the caller can insert the
        ' returned text there.
        .Selection.Start = iStartPosition

        '' add on the punct now before any changes
        sAppend = sPunct & sAppend

      End With ' mtxt
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SentenceEnd")
    End Try
    EndUpdate()
    Return sAppend
  End Function

  ''' <summary>
  ''' Steps the start forward one position at a time, each time selecting one character. It stops
  ''' with a single punctuation character selected, or wherever movement stopped at the end of the
  ''' text.
  ''' </summary>
  Public Sub NextPunctuation()
    BeginUpdate()
    Try
      With mtxt
        ' Exit Try below leaves the loop and the Try block, but EndUpdate after End Try still
        ' runs.
        While .Selection.Start < TextLength
          If Not MoveSelectionStart(True) Then
            Exit Try
          End If
          .Selection.Length = 1
          If TextUtils.IsPunctuation(SelectedText, True, False) Then
            Exit While
          End If
        End While
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "NextPuntuation")
    End Try
    EndUpdate()
  End Sub

  ''' <summary>
  ''' Mirror of NextPunctuation, stepping backward and stopping at position 0.
  ''' </summary>
  Public Sub PreviousPunctuation()
    BeginUpdate()
    Try
      With mtxt
        While .Selection.Start > 0
          If Not MoveSelectionStart(False) Then
            Exit Try
          End If
          .Selection.Length = 1
          If TextUtils.IsPunctuation(SelectedText, True, False) Then
            Exit While
          End If
        End While
      End With

    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "PreviousPunctuation")
    End Try
    EndUpdate()
  End Sub

  ''' <summary>
  ''' Steps forward until the character under a one-character selection is not whitespace, then
  ''' selects the word around that point with SelectWord.
  ''' </summary>
  Public Sub NextWord()
    BeginUpdate()
    Try
      While mtxt.Selection.Start < TextLength
        If Not MoveSelectionStart(True) Then
          Exit Try
        End If
        mtxt.Selection.Length = 1
        ' SelectWord works from the input position, so the word chosen is the one containing the
        ' character just reached.
        If Not TextUtils.IsWhiteSpace(SelectedText) Then
          SelectWord(False, False)
          Exit While
        End If
      End While
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "NextWord")
    End Try
    EndUpdate()
  End Sub

  Public Sub PreviousWord()
    BeginUpdate()
    Try
      While mtxt.Selection.Start > 0
        If Not MoveSelectionStart(False) Then
          Exit Try
        End If
        mtxt.Selection.Length = 1
        If Not TextUtils.IsWhiteSpace(SelectedText) Then
          SelectWord(False, False)
          Exit While
        End If
      End While
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "PreviousWord")
    End Try
    EndUpdate()
  End Sub

  ''' <summary>
  ''' Collapses the selection and moves the caret; with no argument it stays at the current start.
  ''' </summary>
  Public Sub EraseSelectionAndMoveSelectionStart(Optional iNewSelectionStart As Integer = -1)
    If iNewSelectionStart = -1 Then iNewSelectionStart = mtxt.Selection.Start
    mtxt.Selection.Length = 0
    mtxt.Selection.Start = iNewSelectionStart
  End Sub


  ''' <summary>
  ''' Reads and writes the control's FontSize unchanged, in whatever unit the control uses for it.
  ''' </summary>
  Public Property SelectionFontSize() As Integer
    Get
      Return mtxt.Selection.FontSize
    End Get
    Set(value As Integer)
      mtxt.Selection.FontSize = value
    End Set
  End Property

  Public Property SelectionFontSpacing() As Integer
    Get
      Return mtxt.Selection.ParagraphFormat.LineSpacing
    End Get
    Set(value As Integer)
      mtxt.Selection.ParagraphFormat.LineSpacing = value
    End Set
  End Property

  Public Property SelectionAbs() As Integer
    Get
      Return mtxt.Selection.ParagraphFormat.AbsoluteLineSpacing
    End Get
    Set(value As Integer)
      mtxt.Selection.ParagraphFormat.AbsoluteLineSpacing = value
    End Set
  End Property

  ''' <summary>
  ''' The getter builds a System.Drawing.Font from the selection's name, size and style; any
  ''' non-zero underline style counts as underlined. It returns Nothing when there is no selection.
  ''' </summary>
  Public Property SelectionFont() As System.Drawing.Font
    '   Used to define text font for Time Stamp and Textbox appearance. 
    Get
      If mtxt.Selection Is Nothing Then
        Return Nothing
      End If

      Dim oFontStyle As FontStyle = FontStyle.Regular
      If mtxt.Selection.Underline <> 0 Then
        oFontStyle = oFontStyle Or FontStyle.Underline
      End If
      If mtxt.Selection.Bold Then
        oFontStyle = oFontStyle Or FontStyle.Bold
      End If
      If mtxt.Selection.Italic Then
        oFontStyle = oFontStyle Or FontStyle.Italic
      End If
      Return (New System.Drawing.Font(mtxt.Selection.FontName, CSng(mtxt.Selection.FontSize / 20), oFontStyle))
    End Get
    Set(Value As System.Drawing.Font)
      If mtxt.Selection Is Nothing Then
        Exit Property
      End If

      With mtxt.Selection
        .FontName = Value.Name
        ' Points are turned into the control's twentieths of a point: 12 pt becomes 240.
        .FontSize = CInt(Value.SizeInPoints * 20)

        .Bold = Value.Bold
        .Underline = CType(CInt(Value.Underline), TXTextControl.FontUnderlineStyle)
        .Italic = Value.Italic
      End With
    End Set
  End Property

  ''' <summary>
  ''' Absolute line spacing in twips, 20 to a point. When there is no selection or paragraph format,
  ''' the getter returns 20.
  ''' </summary>
  Public Property LineSpacing As Integer
    Get
      ' TX Text Control measures linespacing in Twips;
      ' 1 Point = 20 Twips
      If mtxt.Selection Is Nothing OrElse mtxt.Selection.ParagraphFormat Is Nothing Then
        Return 20
      Else
        Return mtxt.Selection.ParagraphFormat.AbsoluteLineSpacing
      End If
    End Get
    Set(value As Integer)
      If mtxt.Selection IsNot Nothing AndAlso mtxt.Selection.ParagraphFormat IsNot Nothing Then
        '   Set Property to Minimum Size
        If value < 20 Then
          ' Values below 20 are raised to 20, so 10 is stored as 20.
          value = 20
        End If
        mtxt.Selection.ParagraphFormat.AbsoluteLineSpacing = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Applies the control's base font to the selection, sets line spacing to 480 twips (24 points),
  ''' and clears hanging and right indents. The left indent is not changed.
  ''' </summary>
  Public Sub Reset()
    Try
      ' Reset paragraph indent and spacing to default
      SelectionFont = Font
      LineSpacing = 480
      HangingIndent = 0
      RightIndent = 0
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "Reset")
    End Try
  End Sub

  ''' <summary>
  ''' Returns the first ASCII letter, keeping its case, or "" if there is none. "3rd place" gives
  ''' "r"; letters such as "é" are skipped.
  ''' </summary>
  Private Function FirstAlpha(sText As String) As String
    '' first alpha in text
    Dim sChar As String
    Try
      For i As Integer = 0 To sText.Length - 1
        sChar = sText.Substring(i, 1)
        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ", sChar.ToUpper) > 0 Then
          Return sChar
        End If
      Next
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "FirstAlpha")
    End Try
    Return ""
  End Function

  ''' <summary>
  ''' Selects the one character at iSelStart and compares it with vbCrLf, then restores the previous
  ''' selection. A negative position returns False without touching the selection stack.
  ''' </summary>
  Public Function IsCrLf(iSelStart As Integer) As Boolean
    Dim fCrLf As Boolean
    If iSelStart >= 0 Then
      SaveSelection()
      Try
        SelectText(iSelStart, 1)
        fCrLf = (Microsoft.VisualBasic.vbCrLf = SelectedText)
      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "IsCrLf")
      End Try
      RestoreSelection()
      Return fCrLf
    End If
  End Function

  Public Sub SelectAll()
    mtxt.SelectAll()
  End Sub

  Default Public ReadOnly Property Line(iLinesPerPage As Integer) As Integer
    Get
      '' if there is not input position there is not much we can do
      If mtxt Is Nothing OrElse mtxt.InputPosition Is Nothing Then
        If mtxt Is Nothing Then
          gLogger.Write("mtxt is Nothing - Line")
        Else
          gLogger.Write("mtxt.InputPosition Is Nothing - Line")
        End If
            Return 0
      End If
      ' Page 1 adds no offset, so its lines are numbered as they are.
      If mtxt.ViewMode = TXTextControl.ViewMode.PageView Then

        Dim iPageOffset As Integer = 0
        If mtxt.InputPosition.Page > 1 Then
          iPageOffset = (mtxt.InputPosition.Page - 1) * iLinesPerPage
        End If
        Return iPageOffset + mtxt.InputPosition.Line
      Else
        '' not page view mode - ignore page
        Return mtxt.InputPosition.Line
      End If
    End Get
  End Property

  Public ReadOnly Property PageNumber() As Integer
    Get
      Return mtxt.InputPosition.Page
    End Get
  End Property

  Public ReadOnly Property PageLineNumber() As Integer
    Get
      Return mtxt.InputPosition.Line
    End Get
  End Property

  ''' <summary>
  ''' Selects the whole display line under the caret. It moves backward, then forward, until
  ''' InputPosition.Line changes, and selects from the first position on the line up to the position
  ''' where the next line starts.
  ''' </summary>
  Public Sub MarkLine(iLinesPerPage As Integer)
    BeginUpdate()
    Try
      '  basically use prev. line and next line to check for new position
      Dim iCurrentLineNumber As Integer = mtxt.InputPosition.Line

      Dim iNewStart As Integer
      While True
            iNewStart = mtxt.Selection.Start
            ' Stops at position 0 or when no move is possible. iNewStart then holds the last
            ' position still on the current line.
            If mtxt.Selection.Start = 0 OrElse Not MoveSelectionStart(False) Then
                Exit While
            ElseIf iNewStart <> mtxt.Selection.Start Then
                If iCurrentLineNumber <> mtxt.InputPosition.Line Then
                    ' Moves forward by exactly the distance just moved, undoing the step that
                    ' crossed into the previous line.
                    mtxt.Selection.Start += iNewStart - mtxt.Selection.Start
                    Exit While
                End If
            Else
                Exit While
            End If
        End While

      Dim iEndOfLine As Integer
      ' Same scan forward. iEndOfLine ends as the first position of the next line, or the last
      ' reachable position at the end of the text.
      While True
        iEndOfLine = mtxt.Selection.Start
        If mtxt.Selection.Start = TextLength OrElse Not MoveSelectionStart(True) Then
          Exit While
        ElseIf iEndOfLine <> mtxt.Selection.Start Then
          If iCurrentLineNumber <> mtxt.InputPosition.Line Then
            iEndOfLine = mtxt.Selection.Start
            Exit While
          End If
        Else
          Exit While
        End If
      End While

      ' Selection length is the distance between the two positions, so the line break itself is
      ' included when the next line was reached.
      mtxt.Selection.Start = iNewStart
      mtxt.Selection.Length = iEndOfLine - iNewStart
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "MarkLine")
    End Try
    EndUpdate()
  End Sub

  ''' <summary>
  ''' Word-left movement. From inside a word it goes back to the whitespace before that word, then
  ''' back over whitespace, then back through the preceding word to its first character. With fShift
  ''' it extends the selection instead of moving the caret. Example: "the cat" with the caret on "c"
  ''' at 4 moves to 0.
  ''' </summary>
  Private Sub WordMovementLeft(fShift As Boolean)
    Try
      Dim iStart As Integer

      '' move position to end if shift-select
      If fShift Then
        iStart = SelectionStart + SelectionLength
      Else
        iStart = SelectionStart
      End If

      '' get line info
      Dim fDone As Boolean
      ' Line indexes and offsets work as in SelectWord: sLine is indexed by iStart - iLineStart.
      Dim iLine As Integer = mtxt.InputPosition.Line
      Dim iLineStart As Integer
      Dim sLine As String
      With mtxt.Lines(iLine)
        iLineStart = .Start - 1
        sLine = .Text
      End With

      '' position before current char
      If iStart > 0 AndAlso iStart - iLineStart >= sLine.Length Then
        ' A caret at or past the end of the line's text steps back one, so sLine can be indexed.
        iStart = iStart - 1
      End If

      '' start at the beginning of a word if not there already
      If Not TextUtils.IsWhiteSpace(sLine(iStart - iLineStart)) Then
        While Not TextUtils.IsWhiteSpace(sLine(iStart - iLineStart))
          iStart -= 1
          If iStart - iLineStart < 0 Then
            '' in previous line?
            iLine -= 1
            If iLine < 1 Then
              fDone = True
              Exit While
            Else
              With mtxt.Lines(iLine)
                iLineStart = .Start - 1
                sLine = .Text
                iStart = iLineStart + sLine.Length - 1
              End With
            End If
          End If
        End While
      End If

      '' move to the end of the preceding word
      If Not fDone Then
        '' skip to end of preceding word
        While TextUtils.IsWhiteSpace(sLine(iStart - iLineStart))
          ' On moving above a line's start, the scan continues from the last character of the
          ' previous line.
          iStart -= 1
          If iStart - iLineStart < 0 Then
            '' in previous line?
            iLine -= 1
            If iLine < 1 Then
              fDone = True
              Exit While
            Else
              With mtxt.Lines(iLine)
                iLineStart = .Start - 1
                sLine = .Text
                iStart = iLineStart + sLine.Length - 1
              End With
            End If
          End If
        End While
      End If

      '' Reposition start of the current word 
      If Not fDone Then
        '' move back through non-white space
        While Not TextUtils.IsWhiteSpace(sLine(iStart - iLineStart))
          '' check that we havent gone off the start
          If iStart = iLineStart Then
            ' Reaching the line's start inside a word sets fDone, so the caret lands on the line's
            ' first character.
            fDone = True
            Exit While
          End If
          iStart -= 1
        End While

      End If

      ' If the scan ran off the document start, the position is clamped to 0.
      If fDone AndAlso iStart < 0 Then
        iStart = 0

      ElseIf Not fDone Then
        '' we have a word
        '' back up to the white space if we are not there already
        If TextUtils.IsWhiteSpace(sLine(iStart - iLineStart)) Then
          ' The scan stopped on the whitespace before the word, so stepping forward one lands on
          ' the word's first character.
          iStart = iStart + 1
        End If
      End If


      '' set it
      Dim sel As New Selection
      ' The replacement Selection takes the current paragraph's tab positions, so assigning it
      ' carries the same tab stops.
      sel.ParagraphFormat.TabPositions = mtxt.Selection.ParagraphFormat.TabPositions
      ' With shift, the anchor stays at the current start and the length runs to the target. The
      ' length is negative when the target lies before the anchor.
      If fShift Then
        sel.Start = mtxt.Selection.Start
        sel.Length = iStart - mtxt.Selection.Start
      Else
        sel.Length = 0
        sel.Start = iStart
      End If

      mtxt.Selection = sel

    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "WordMovementLeft")
    End Try
  End Sub

  ''' <summary>
  ''' Word-right movement. It skips the rest of the current word, then the whitespace after it,
  ''' landing on the first character of the next word, crossing lines if needed. With fShift it
  ''' extends the selection instead.
  ''' </summary>
  Private Sub WordMovementRight(fShift As Boolean)
    Try

      Dim iStart As Integer

      '' move position to end if shift-select
      If fShift Then
        iStart = SelectionStart + SelectionLength
      Else
        iStart = SelectionStart
      End If


      '' get line info
      Dim fDone As Boolean
      Dim iLine As Integer = mtxt.InputPosition.Line
      Dim iLineStart As Integer
      Dim sLine As String
      With mtxt.Lines(iLine)
        iLineStart = .Start - 1
        sLine = .Text
        '' if we are in the last position - no real movement
        If iStart - iLineStart >= sLine.Length Then
          ' A caret at or past the end of the line's text does not move.
          Exit Sub
        End If
      End With

      '''' going to the next word
      ''' reposition start of current word if required
      ''' skip white space
      ''' skip until white space
      '' good - repositioned, now move to the end of the word

      '' Reposition start of the current word 
      If Not TextUtils.IsWhiteSpace(sLine(iStart - iLineStart)) Then
        '' move past non white space
        While Not TextUtils.IsWhiteSpace(sLine(iStart - iLineStart))
          ' Moving past a line's last character continues at the next line's start. Past the last
          ' line, fDone ends the scan.
          iStart += 1
          If iStart - iLineStart > sLine.Length - 1 Then
            iLine += 1
            If iLine > mtxt.Lines.Count Then
              fDone = True
              Exit While
            Else
              With mtxt.Lines(iLine)
                iLineStart = .Start - 1
                sLine = .Text
                iStart = iLineStart
              End With
            End If
          End If
        End While
      End If

      If Not fDone Then
        '' move past the white space
        While TextUtils.IsWhiteSpace(sLine(iStart - iLineStart))
          ' Skips whitespace in the same way, so the result is the first non-whitespace character
          ' after the word.
          iStart += 1
          If iStart - iLineStart > sLine.Length - 1 Then
            iLine += 1
            If iLine > mtxt.Lines.Count Then
              fDone = True
              Exit While
            Else
              With mtxt.Lines(iLine)
                iLineStart = .Start - 1
                sLine = .Text
                iStart = iLineStart
              End With
            End If
          End If
        End While
      End If

      '' set it
      Dim sel As New Selection
      sel.ParagraphFormat.TabPositions = mtxt.Selection.ParagraphFormat.TabPositions
      If fShift Then
        sel.Start = mtxt.Selection.Start
        sel.Length = iStart - mtxt.Selection.Start
      Else
        sel.Length = 0
        sel.Start = iStart
      End If
      mtxt.Selection = sel
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "WordMovementRight")
    End Try
  End Sub


  Public Sub WordMovement(fLeft As Boolean, fShift As Boolean)
      Try
          If fLeft Then
              WordMovementLeft(fShift)
          Else
              WordMovementRight(fShift)
          End If
      Catch ex As Exception
          gLogger.WriteException(ex, "Transcript", "WordMovement")
      End Try
  End Sub

  ''' <summary>
  ''' Without shift it moves the caret one character; with shift it grows or shrinks the selection
  ''' by one. fLeft is inverted because the helpers take a forward flag.
  ''' </summary>
  Public Sub CharacterMovement(fLeft As Boolean, fShift As Boolean)
    Try
      ''    get character positions (start+length) etc
      If Not fShift Then
        MoveSelectionStart(Not fLeft)
      Else
        MoveSelectionLength(Not fLeft)
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "CharacterMovement")
    End Try
  End Sub

  ''' <summary>
  ''' Grows the selection by one, or by three in total if one did not change the length. Shrinking
  ''' never takes it below 0 and uses the same retry only when at least 2 remains.
  ''' </summary>
  Public Sub MoveSelectionLength(fForward As Boolean)
    Try
      Dim iLength As Integer = mtxt.Selection.Length
      If fForward Then
        mtxt.Selection.Length += 1
        If mtxt.Selection.Length = iLength Then
          mtxt.Selection.Length += 2
        End If
      Else
        If mtxt.Selection.Length > 0 Then
          mtxt.Selection.Length -= 1
          ' The extra step back is taken only when the length did not change and would stay at 0
          ' or above.
          If mtxt.Selection.Length = iLength AndAlso mtxt.Selection.Length - 2 >= 0 Then
            mtxt.Selection.Length -= 2
          End If

        End If
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "MoveSelectionLength")
    End Try
  End Sub

  Public Sub SetFocus()
    Try
      mtxt.Select()
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SetFocus")
    End Try
  End Sub

  Private Function ScreenDpi(fVertical As Boolean) As Single
    Using g As Graphics = mtxt.CreateGraphics()
      Return If(fVertical, g.DpiY, g.DpiX)
    End Using
  End Function

  '  missing from txt version 9
  Private Function Pixels2Twips(px As Integer, dpi As Double) As Integer
    ' Pixels divided by dots per inch times 1440 twips per inch: 960 pixels at 96 dpi gives 14400.
    Return CInt( _
         CType(px, Double) _
         / CType(dpi, Double) _
         * CInt(1440))
  End Function

  ''' <summary>
  ''' Puts the caret after the last character, then scrolls it into view with ScrollToCursor.
  ''' </summary>
  Public Sub MoveToEnd()
    Try
      '   Change input position to end of textchars
      mtxt.Selection.Start = mtxt.TextChars.Count
      ScrollToCursor()

    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "MoveToEnd")
    End Try
  End Sub

  ''' <summary>
  ''' Copies the selection as plain text, then deletes it.
  ''' </summary>
  Public Sub Cut()
    Try
      Copy()
      Me.SelectedText = ""
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "Cut")
    End Try
  End Sub

  ''' <summary>
  ''' Only plain text reaches the clipboard; formatting is not copied. An empty selection leaves the
  ''' clipboard alone.
  ''' </summary>
  Public Sub Copy()
    Try
      If mtxt.Selection.Length > 0 Then
        Clipboard.SetDataObject(SelectedText)
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "Copy")
    End Try
  End Sub

  ''' <summary>
  ''' Replaces the selection with clipboard text. Clipboard content that is not text is ignored.
  ''' </summary>
  Public Sub Paste()
    Try
      Dim dataobj As IDataObject = Clipboard.GetDataObject
      If dataobj.GetDataPresent(DataFormats.Text) Then
        SelectedText = CStr(dataobj.GetData(DataFormats.Text))
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "Paste")
    End Try
  End Sub

  ''' <summary>
  ''' Flips bold on the current selection through the FontBold property.
  ''' </summary>
  Public Function ToggleBold() As Boolean
    Me.FontBold = Not Me.FontBold
  End Function

  Public Function ToggleItalics() As Boolean
    Me.FontItalic = Not Me.FontItalic
  End Function

  Public Function ToggleUnderline() As Boolean
    Me.FontUnderline = Not Me.FontUnderline
  End Function

  ''' <summary>
  ''' Indent getters return 0, and log, when there is no selection or paragraph format. The setters
  ''' then do nothing.
  ''' </summary>
  Public Property LeftIndent() As Integer
    Get
      If mtxt.Selection Is Nothing OrElse mtxt.Selection.ParagraphFormat Is Nothing Then
        If mtxt.Selection Is Nothing Then
            gLogger.Write("mtxt.Selection is Nothing")
        ElseIf mtxt.Selection.ParagraphFormat Is Nothing Then
            gLogger.Write("mtxt.Selection.ParagraphFormat is Nothing - LeftIndent")
        End If
            Return 0
      Else
        Return mtxt.Selection.ParagraphFormat.LeftIndent
      End If
    End Get
    Set(Value As Integer)
      If mtxt.Selection IsNot Nothing AndAlso mtxt.Selection.ParagraphFormat IsNot Nothing Then
        mtxt.Selection.ParagraphFormat.LeftIndent = Value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Same handling as LeftIndent; Reset sets this to 0.
  ''' </summary>
  Public Property HangingIndent() As Integer
    Get
      If mtxt.Selection Is Nothing OrElse mtxt.Selection.ParagraphFormat Is Nothing Then
        If mtxt.Selection Is Nothing Then
            gLogger.Write("mtxt.Selection is Nothing - HangingIndent")
        ElseIf mtxt.Selection.ParagraphFormat Is Nothing Then
            gLogger.Write("mtxt.Selection.ParagraphFormat is Nothing - HangingIndent")
        End If
        Return 0
      Else
        Return mtxt.Selection.ParagraphFormat.HangingIndent
      End If
    End Get
    Set(Value As Integer)
      If mtxt.Selection IsNot Nothing AndAlso mtxt.Selection.ParagraphFormat IsNot Nothing Then
        mtxt.Selection.ParagraphFormat.HangingIndent = Value
      End If
    End Set
  End Property

  Public Property RightIndent() As Integer
    Get
      If mtxt.Selection Is Nothing OrElse mtxt.Selection.ParagraphFormat Is Nothing Then
        If mtxt.Selection Is Nothing Then
            gLogger.Write("mtxt.Selection is nothing - Right Indent")
        ElseIf mtxt.Selection.ParagraphFormat Is Nothing Then
            gLogger.Write("mtxt.Selection.ParagraphFormat is nothing - Right Indent")
        End If
            Return 0
      Else
        Return mtxt.Selection.ParagraphFormat.RightIndent
      End If
    End Get
    Set(Value As Integer)
      If mtxt.Selection IsNot Nothing AndAlso mtxt.Selection.ParagraphFormat IsNot Nothing Then
        mtxt.Selection.ParagraphFormat.RightIndent = Value
      End If
    End Set
  End Property

  Public Sub ClearAll()
    Try
      mtxt.Text = ""
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "ClearAll")
    End Try
  End Sub

  ''' <summary>
  ''' With no selection the getter leaves through Exit Property, which returns the Integer default
  ''' of 0.
  ''' </summary>
  Public Property SelectionLength As Integer
    Get
      If mtxt.Selection Is Nothing Then
        If gfLogState Then gLogger.Write("Get Selection is nothing, exiting property")
        Exit Property
      Else
        Return mtxt.Selection.Length
      End If
    End Get

    Set(value As Integer)
      If mtxt.Selection Is Nothing Then
        gLogger.Write("Set Selection is nothing, exiting property")
        Exit Property
      Else
        mtxt.Selection.Length = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' The getter returns "" for a missing or empty selection, so callers compare with "" instead of
  ''' testing for Nothing.
  ''' </summary>
  Public Property SelectedText As String
    Get
      ' Return string of text selected in control
      If mtxt.Selection Is Nothing OrElse mtxt.Selection.Length = 0 Then
        If gfLogState Then
          If mtxt.Selection Is Nothing Then
            gLogger.Write("Get Selected Text is nothing, property exited")
          Else
            gLogger.Write("Get Selected Text is 0 length, property exited")
          End If
        End If
        Return ""
      Else
        Return mtxt.Selection.Text
      End If
    End Get
    Set(value As String)
      ' Set string of text selected in control
      If mtxt.Selection Is Nothing Then
        If gfLogState Then
          gLogger.Write("Set Selected Text is nothing, property exited")
          Exit Property
        End If
      Else
        ' Replaces the selected text. When the selection is empty this inserts at the caret, which
        ' Paste and SentenceEnd's callers rely on.
        mtxt.Selection.Text = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Start is zero-based, as used by SelectText and the other selection helpers.
  ''' </summary>
  Public Property SelectionStart As Integer
    Get
      ' Return first character index selected in control
      If mtxt.Selection Is Nothing Then
        gLogger.Write("mtxt.Selection is nothing - SelectionStart")
        Return 0
      Else
        Return mtxt.Selection.Start
      End If
    End Get
    Set(value As Integer)
      ' Set first character index selected in control
      If mtxt.Selection IsNot Nothing Then
        mtxt.Selection.Start = value
      End If
    End Set
  End Property

  ''' <summary>
  ''' The getter returns False when there is no selection and True if reading the selection throws.
  ''' </summary>
  Public Property FontBold As Boolean
    Get
      Try
        If mtxt.Selection Is Nothing Then
          Return False
        End If
        ' Return Font Bolding for selected text
        Return mtxt.Selection.Bold

      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "FontBold")
        Return True
      End Try
    End Get
    Set(value As Boolean)
      ' Set Bolding for selected text
      If mtxt.Selection IsNot Nothing Then
        mtxt.Selection.Bold = value
      End If
    End Set
  End Property

  Public Property FontItalic As Boolean
    Get
      Try
        If mtxt.Selection Is Nothing Then
          Return False
        End If
        ' Return Font Italicization for selected Text
        Return mtxt.Selection.Italic
      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "FontItalic")
        Return True
      End Try
    End Get
    Set(Value As Boolean)
      ' Set Italicization for selected Text
      If mtxt.Selection IsNot Nothing Then
        mtxt.Selection.Italic = value
      End If
    End Set
  End Property

  Public Property FontUnderline As Boolean
    Get
      Try
        If mtxt.Selection Is Nothing Then
          Return False
        End If
        ' Return Font Underlining for selected Text
        Return mtxt.Selection.Underline <> FontUnderlineStyle.None
      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "FontUnderline")
        Return True
      End Try
    End Get
    Set(Value As Boolean)
      ' Set Underlining for selected Text
      If mtxt.Selection IsNot Nothing Then
        If Value Then
          mtxt.Selection.Underline = CType(FontUnderlineStyle.SingleThick, FontUnderlineStyle)
        Else
          mtxt.Selection.Underline = CType(FontUnderlineStyle.None, FontUnderlineStyle)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Tests whether the current selection, a match of sMatchText, is bounded by non-letters on both
  ''' sides. It checks the character before the selection, then, if the match ends in a letter, the
  ''' character after it. Returns False unless both sides pass, and always restores the original
  ''' selection.
  ''' </summary>
  Public Function IsWholeWord(sMatchText As String) As Boolean
    SaveSelection()
    BeginUpdate()
    Try
      ' Save Selection
      Dim iOriginalLength As Integer = SelectionLength
      Dim iOriginalStart As Integer = SelectionStart
      Dim fStartWholeWord As Boolean
      ' Expand Selection Start until (Alpha character, unless first character is alpha)

      ' move the start of the selection back by 1 so we can check the previous character
      If Not MoveSelectionStart(False) Then
        '' at the start of the document
        fStartWholeWord = True
      Else
        '' select the previous character as far as possible
        SelectText(mtxt.Selection.Start, iOriginalStart - mtxt.Selection.Start)
        '' is it not alpha? white space counts
        fStartWholeWord = (TextUtils.IsWhiteSpace(SelectedText) OrElse Not TextUtils.IsAlpha(SelectedText))
      End If

      ' If the first character of the selection is not (whitespace Or alpha character)
      If fStartWholeWord Then
        ' Check if last character of sMatchText is not an ALPHA character (or else phrase is not whole word)
        If Not TextUtils.IsAlpha(Microsoft.VisualBasic.Right(sMatchText, 1)) Then
          ' If last character is not an ALPHA character, then we can return True and exit.
          IsWholeWord = True
        Else
          ' Expand end of selection until (Alpha character, unless last character of selection is alpha)
          '   Since start of match is considered a whole word, then end of match can't occur unless
          '   the length of the selected text has not been considered. (Example 'abcab' can occur from
          '   the selected text of 'abcabc', though it would only be found at the start).
          '   By moving the end of the selected text to the right, we will again consider the entire 'abcabc'
          '   as a possibility for a whole word match.
          '   Cannot simply restore length of selection, because then selection end will not take advantage
          '   of ability to include more possible characters.
          ' Restore Start Of Selection To Original Start
          mtxt.Selection.Start = iOriginalStart + iOriginalLength
          ' Save The New Start Of the Selected Text  will be one passed the existing selection start
          iOriginalStart = mtxt.Selection.Start
          ' At the end of the document there is nothing after the match, so the end counts as a
          ' word boundary.
          If Not MoveSelectionStart(True) Then
            '' end of document
            IsWholeWord = True
          Else
            ' SelectText From Original Start Until The End Of Selection
            SelectText(iOriginalStart, mtxt.Selection.Start - iOriginalStart)
            ' If the last character of the selection is not (whitespace Or alpha)
            ' then we have a whole word match.
            If TextUtils.IsWhiteSpace(SelectedText) _
                OrElse Not TextUtils.IsAlpha(SelectedText) Then
              IsWholeWord = True
            End If
          End If
        End If
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "IsWholeWord")
      IsWholeWord = False
    End Try

    ' Return Selection to it's original selection
    EndUpdate()
    RestoreSelection()
  End Function

  Public Sub GetSelectionStartAndLength(ByRef iStart As Integer, ByRef iLength As Integer)
    Try
      iStart = mtxt.Selection.Start
      iLength = mtxt.Selection.Length
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "GetSelectionStartAndLength")
    End Try
  End Sub

  ''' <summary>
  ''' Selects everything from the document start up to the caret's start.
  ''' </summary>
  Public Sub SelectToCursor()
    '' select everything to the start of the document
    Try
      Dim iSelStart As Integer = SelectionStart
      SelectionStart = 0
      SelectionLength = iSelStart
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SelectToCursor")
    End Try
  End Sub

  ''' <summary>
  ''' Writes the whole document as rich text and logs any exception.
  ''' </summary>
  Public Function SaveFile(sRichTextFile As String) As Boolean
    Try
      mtxt.Save(sRichTextFile, StreamType.RichTextFormat)
      Return True
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SaveFile")
      Return False
    End Try
  End Function

  ''' <summary>
  ''' With no selection or paragraph format, the getter reports Left alignment and the setter does
  ''' nothing.
  ''' </summary>
  Public Property SelectionAlignment() As TXTextControl.HorizontalAlignment
    Get
      If mtxt.Selection Is Nothing OrElse mtxt.Selection.ParagraphFormat Is Nothing Then
        Return TXTextControl.HorizontalAlignment.Left
      Else
        Return mtxt.Selection.ParagraphFormat.Alignment
      End If
    End Get
    Set(Value As TXTextControl.HorizontalAlignment)
      If mtxt.Selection IsNot Nothing AndAlso mtxt.Selection.ParagraphFormat IsNot Nothing Then
        mtxt.Selection.ParagraphFormat.Alignment = Value
      End If
    End Set
  End Property

  Public ReadOnly Property SelFontName() As String
    Get
      If mtxt.Selection Is Nothing Then
        Return Nothing
      Else
        Return mtxt.Selection.FontName
      End If
    End Get
  End Property

  Public ReadOnly Property SelFontSize() As Integer
    Get
      If mtxt.Selection Is Nothing Then
          gLogger.Write("mtxt.Selection is nothing - SelFontSize")
        Return 0
      Else
        Return mtxt.Selection.FontSize
      End If
    End Get
  End Property

  ''' <summary>
  ''' Builds evenly spaced tab stops at iTwips, 2×iTwips, 3×iTwips and so on, and applies them by
  ''' assigning a new Selection. 720 gives 720, 1440, 2160 and so on.
  ''' </summary>
  Public Sub SetTabStopTwips(iTwips As Integer)
    Try
      Dim sel As New Selection
      Dim iSpacing As Integer = iTwips
      ' The number of stops equals the length of a fresh Selection's TabPositions array.
      ReDim miTabPositions(sel.ParagraphFormat.TabPositions.GetUpperBound(0))

      For i As Integer = 0 To miTabPositions.GetUpperBound(0)
        miTabPositions(i) = iTwips
        iTwips = CInt(iTwips + iSpacing)
      Next
      sel.ParagraphFormat.TabPositions = miTabPositions
      mtxt.Selection = sel
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "SetTabStopTwips")
    End Try
  End Sub

  ''' <summary>
  ''' Opens a font dialog preset to the selection's font name and size, falling back to Courier New
  ''' 12. If the user picks OK, the chosen font is applied through SelectionFont, which converts
  ''' points to the control's unit.
  ''' </summary>
  Public Sub ChangeFont(frmParent As Form)
    '    changes font for text in the control
    Try
      ' set the old name/size to use as default
      Dim dlg As New FontDialog
      Dim sFontName As String = "Courier New"
      Dim iFontSize As Integer = 12

      With dlg
        .FontMustExist = True
        If SelFontName IsNot Nothing Then sFontName = SelFontName
        If SelFontSize > 0 Then
          iFontSize = SelFontSize
          ' Sizes of 100 or more are taken as twentieths of a point and divided by 20: 240 becomes
          ' 12.
          If iFontSize >= 100 Then iFontSize = CInt(iFontSize / 20)
        End If

        If iFontSize = 0 Then
          iFontSize = 12
        End If

        .Font = New Font(sFontName, iFontSize, FontStyle.Regular, GraphicsUnit.Point)
        If .ShowDialog(frmParent) = Windows.Forms.DialogResult.OK Then
          SelectionFont = .Font
        End If
      End With
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "ChangeFont")
    End Try
  End Sub

  ''' <summary>
  ''' Works in twips. If the caret lies outside the visible band [scrollY, scrollY + view height -
  ''' 360], it scrolls so the caret sits 720 twips above the bottom edge. Horizontally it scrolls
  ''' only when a horizontal scrollbar is in play. Example at 96 dpi: a 1000-pixel view is 15000
  ''' twips; caret y 14800 is past 14640, so the new scrollY is 14800 - 14280 = 520.
  ''' </summary>
  Public Sub ScrollToCursor()
    Dim fHorizontalVisible, fVerticalVisible As Boolean

    Try
      '   need to add left margin and top margin to input point since it is not has not been factored in
      If mtxt.ZoomFactor > 100 Then
        ' Above 100% zoom a horizontal scrollbar is assumed, and the visibility check is skipped.
        fHorizontalVisible = True
      Else
        GetScrollbarsVisible(fHorizontalVisible, fVerticalVisible)
      End If

      '   Get Current Position and Size Information
      Dim dZoomfactor As Double = CDbl(mtxt.ZoomFactor / 100)
      Dim iScrollX As Integer = mtxt.ScrollLocation.X
      Dim iScrollY As Integer = mtxt.ScrollLocation.Y
      Dim iInputY As Integer = mtxt.InputPosition.Location.Y
      Dim iTopMargin As Integer = 0
      Dim iVBuffWidth As Integer = 360

      '   Get Height of Viewable Area
      Dim iTxHeight As Integer = Pixels2Twips(mtxt.Height, ScreenDpi(True))
      ' At zoom above 100%, the view size is divided by the zoom factor to match document twips.
      If mtxt.ZoomFactor > 100 Then
        iTxHeight = CInt(iTxHeight / dZoomfactor)
      End If

      '   Check if need to scroll lines
      Dim iTopBoundary As Integer = iScrollY + iTopMargin
      Dim iBottomBoundary As Integer = iScrollY + iTxHeight - iVBuffWidth
      Dim fVScroll As Boolean = (iTopBoundary >= iInputY OrElse _
                                  iInputY >= iBottomBoundary)
      '         Correct Mistakes
      If fVScroll Then
        ' Also runs when the caret is above the top edge, where the result is negative and is
        ' later clamped to 0.
        iScrollY = iInputY - (iTxHeight - 720)
      End If

      '   Get Width of Viewable Area
      Dim iInputX As Integer = mtxt.InputPosition.Location.X
      Dim iHBuffWidth As Integer = 360
      Dim iTxWidth As Integer = Pixels2Twips(mtxt.Width, ScreenDpi(False))
      If mtxt.ZoomFactor > 100 Then
        iTxWidth = CInt(iTxWidth / dZoomfactor)
      End If

      '   Check if need to scroll columns
      Dim iLeftBoundary As Integer = iScrollX
      Dim iRightBoundary As Integer = iScrollX + iTxWidth - iHBuffWidth
      ' Horizontal scrolling needs both a visible scrollbar and the caret outside [scrollX,
      ' scrollX + width - 360].
      Dim fHScroll As Boolean = (fHorizontalVisible) AndAlso _
                                (iLeftBoundary >= iInputX OrElse _
                                  iInputX >= iRightBoundary)
      If gfLogState Then
        gLogger.Write("iScrollX: " & iScrollX.ToString)
        gLogger.Write("iTxWidth: " & iTxWidth.ToString)
        gLogger.Write("iInputX: " & iInputX.ToString)
        gLogger.Write("iLeftBoundary: " & iLeftBoundary.ToString)
        gLogger.Write("iRightBoundary: " & iRightBoundary.ToString)
        gLogger.Write("Need To Scroll? " & fHScroll.ToString)
      End If
      '         Correct mistakes
      If fHScroll Then
        ' The caret is placed 360 twips in from the left edge.
        iScrollX = iInputX - iHBuffWidth
      End If

      '   Reset Scroll Position
      If fVScroll OrElse fHScroll Then
        ' Both offsets are clamped at 0 before the control's scroll location is set.
        If iScrollX < 0 Then iScrollX = 0
        If iScrollY < 0 Then iScrollY = 0
        If gfLogState Then
          gLogger.Write("SCROLL:" & iScrollX.ToString & ", " & iScrollY.ToString)
        End If
        mtxt.ScrollLocation = New Point(iScrollX, iScrollY)

        '   Work around prevent vertical scrollerbar-induced horizontal scrollbar
        mtxt.Width += 1
        mtxt.Width -= 1
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "ScrollToCursor")
    End Try
  End Sub

  Public ReadOnly Property LineCount As Integer
    Get
      Try
        Return mtxt.Lines.Count
      Catch ex As Exception
        gLogger.WriteException(ex, "Transcript", "LineCount")
      End Try

      gLogger.Write("LineCount is returning 0")
      Return 0
    End Get
  End Property

  ''' <summary>
  ''' Estimates scrollbar visibility by comparing document extents with the control's size in twips.
  ''' Page view uses the last page's bounds; other modes use the last line's bottom and the last
  ''' section's text width. On an exception the ByRef flags keep their incoming values.
  ''' </summary>
  Public Sub GetScrollbarsVisible(ByRef fHorizontal As Boolean, ByRef fVertical As Boolean)
    Try
      If mtxt.ViewMode = ViewMode.PageView Then
        '   Calculate values for scroll bars
        Dim ipage As Page = mtxt.GetPages()(mtxt.Pages)
        '   Determine if Vertical Scroll bar is visible
        If ipage.Bounds.Bottom + 567 < Pixels2Twips(mtxt.Height, ScreenDpi(True)) Then
          fVertical = False
        Else
          fVertical = True
        End If
        '   Determine if Horizontal Scroll bar is visible
        If ipage.Bounds.Right + 1134 > Pixels2Twips(mtxt.Width, ScreenDpi(False)) Then
          ' The page extends past the control's width, so a horizontal scrollbar is expected.
          fHorizontal = True
        Else
          fHorizontal = False
        End If
      Else
        '   Calculate values for scroll bars
        '   Determine if Vertical Scroll bar is visible
        If mtxt.Lines(mtxt.Lines.Count).TextBounds.Bottom > Pixels2Twips(mtxt.Height, ScreenDpi(True)) Then
          ' The last line's bottom lies below the control's height, so a vertical scrollbar is
          ' expected.
          fVertical = True
        Else
          fVertical = False
        End If
        '   Determine if Horizontal Scroll bar is visible
        Dim cSection As TXTextControl.Section = mtxt.Sections(mtxt.Sections.Count)
        ' Text width is page width minus left and right margins, scaled by 14.4 before it is
        ' compared with the control width in twips.
        Dim dPageWidth As Double = (cSection.Format.PageSize.Width - cSection.Format.PageMargins.Left - cSection.Format.PageMargins.Right) * 14.4
        If dPageWidth > Pixels2Twips(mtxt.Width, ScreenDpi(True)) Then
          fHorizontal = True
        Else
          fHorizontal = False
        End If
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "GetScrollbarsVisible")
    End Try

  End Sub

  ''' <summary>
  ''' When the SizeDocumentToScreen option is on, makes the page as wide as the control, with zero
  ''' margins except 0.5 inch on the right. A 768-pixel control at 96 dpi gives 11520 twips, which
  ''' is 8 inches.
  ''' </summary>
  Public Sub DocumentSizeMatchScreen()
    '' changes the page size to match the screen size
    '' if the switch is on
    Dim dInches As Double

    Try
      If Not gOptions.SizeDocumentToScreen Then
        Exit Sub
      End If

      '' get width from controls size
      dInches = Pixels2Twips(mtxt.Width, ScreenDpi(False)) / 1440
      '' div by 0?
      If dInches = 0 Then
        ' A zero width, such as a control that has not been laid out, leaves the page unchanged.
        Exit Sub
      End If
      '' change doc size to be 1/2 inch smaller than the control
      LeftMarginInches = 0
      ' Margins are set before the width. Failures in the page-width and right-margin setters are
      ' logged inside those setters.
      RightMarginInches = 0.5
      TopMarginInches = 0
      BottomMarginInches = 0
      PageWidthInches = dInches
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "DocumentSizeMatchScreen")
      gLogger.Write(String.Format("For previous exception, dInches is {0}.", dInches))
    End Try
  End Sub

  ''' <summary>
  ''' An empty document is simply loaded with LoadFile. Otherwise the caret moves to the end and the
  ''' file is inserted there as rich text, whatever its extension.
  ''' </summary>
  Public Function AppendFile(sFile As String) As Boolean
    '' append the file to the end of the existing text
    Try
      ' LoadFile picks the format from the extension, so only this empty-document path honours
      ' plain text.
      If TextLength = 0 Then
        Return LoadFile(sFile)
      End If

      SelectionStart = TextLength
      If mtxt.Selection Is Nothing Then
        Return False
      Else
        ' Returns True once the insert call finishes. Exceptions fall through to the final Return
        ' False.
        mtxt.Selection.Load(sFile, StreamType.RichTextFormat)
        Return True
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "AppendFile")
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Searches the text, without regard to case, for a marker "*INDEX(n)*". On success, iIndex is n,
  ''' iPosition is the marker's zero-based start, and iLength is the digit count plus the 9 fixed
  ''' characters. Example: "*INDEX(12)*" at 1-based position 5 gives iPosition 4 and iLength 11.
  ''' </summary>
  Public Function FindIndex(ByRef iPosition As Integer, ByRef iLength As Integer, ByRef iIndex As Integer) As Boolean
    Try
      Dim iPos As Integer = 0
      ' A starting position of 0 scans from character 1; otherwise the scan starts one before
      ' iPosition.
      If iPos = iPosition Then
        iPos = 1
      Else
        iPos = iPosition - 1
      End If
      'Look for INDEX
      For i As Integer = iPos To mtxt.TextChars.Count
        ' AndAlso evaluates left to right, so MatchNumber has already set iLength when the closing
        ' characters' offsets use it.
        If MatchCharacter("*", i) AndAlso MatchCharacter("I", i + 1) AndAlso _
           MatchCharacter("N", i + 2) AndAlso MatchCharacter("D", i + 3) AndAlso _
           MatchCharacter("E", i + 4) AndAlso MatchCharacter("X", i + 5) AndAlso _
           MatchCharacter("(", i + 6) AndAlso MatchNumber(i + 7, iIndex, iLength) AndAlso _
           MatchCharacter(")", i + 7 + iLength) AndAlso MatchCharacter("*", i + 8 + iLength) Then
          'Found index position
          iPosition = i - 1
          ' Converts the digit count into the whole marker length, so the caller can select or
          ' replace the marker in one step.
          iLength = iLength + 9
          Return True
        End If
      Next
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "FindIndex")
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Compares one character at a 1-based position, ignoring case. Positions past the end give
  ''' False.
  ''' </summary>
  Public Function MatchCharacter(sCharacter As String, iPosition As Integer) As Boolean
    'Looks for character(s) at input position
    Try
      If iPosition <= mtxt.TextChars.Count Then
        If sCharacter.ToUpper = mtxt.TextChars(iPosition).Char.ToString.ToUpper Then
          Return True
        End If
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "MatchCharacter")
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Collects consecutive digits from a 1-based position and sets iLength to their count. Returns
  ''' False when the first character is not a digit.
  ''' </summary>
  Public Function MatchNumber(iPosition As Integer, ByRef iNumber As Integer, ByRef iLength As Integer) As Boolean
    Try
      Dim sNumber As String = ""
      iLength = 0
      While iPosition <= mtxt.TextChars.Count AndAlso TextUtils.IsNumber(mtxt.TextChars(iPosition).Char.ToString)
        sNumber = sNumber & mtxt.TextChars(iPosition).Char.ToString
        iLength = iLength + 1
        iPosition = iPosition + 1
      End While
      If iLength > 0 Then
        ' Conversion goes through Utils.SafeCInt rather than CInt.
        iNumber = Utils.SafeCInt(sNumber, False)
        Return True
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "MatchNumber")
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Runs one painter per paint: both flags on gives the combined painter, otherwise the one for
  ''' whichever flag is set. Each painter clears the panel itself.
  ''' </summary>
  Private Sub mpnlLineNumbers_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles mpnlLineNumbers.Paint
    Try
      If mfLineNumbers AndAlso mfTimeStamps Then
        drawLineNumberingAndTimeStamps(e.Graphics)
      ElseIf mfLineNumbers Then
        drawLineNumbering(e.Graphics)
      ElseIf mfTimeStamps Then
        drawTimeStamps(e.Graphics)
      End If
    Catch ex As Exception
      gLogger.WriteException(ex, "Transcript", "mpnlLineNumbers_Paint")

    End Try
  End Sub



End Class
