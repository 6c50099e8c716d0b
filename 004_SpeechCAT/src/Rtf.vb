Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars

Public MustInherit Class Rtf
    ''' <summary>
    ''' Scroll-notification bit that GetScrollNotifications adds to the control's existing event
    ''' mask.
    ''' </summary>
    Private Const ENM_SCROLL As Integer = &H4

    ''' <summary>
    ''' Window handle of the rich-text control; every message in this class is sent to it.
    ''' </summary>
    Protected miHandle As Int32
    Private miLineSpacing As Integer
    ''' <summary>
    ''' Nesting depth of BeginUpdate calls; redraw resumes only when it returns to zero.
    ''' </summary>
    Private miUpdateCount As Int32
    ''' <summary>
    ''' Event mask saved by BeginUpdate or built by GetScrollNotifications, and put back on the
    ''' control by EndUpdate.
    ''' </summary>
    Private miEventMask As Int32
    ''' <summary>
    ''' Number of saved selections in use; mSelection works as a stack whose top is the slot below
    ''' this count.
    ''' </summary>
    Private miSelectionCount As Integer

    Private Structure Selection
        Dim iStart As Integer
        Dim iLength As Integer
    End Structure

    ''' <summary>
    ''' The array only grows; RestoreSelection lowers the count, and the next save reuses that slot.
    ''' </summary>
    Private mSelection() As Selection

    Public Sub New(ByVal iHandle As Int32)

        miHandle = iHandle

    End Sub


    ''' <summary>
    ''' iKey is only logged. Each save pushes one entry, so saves and restores must pair up. For
    ''' example, saving at 5 and then at 20 means the first restore selects 20 and the second
    ''' selects 5.
    ''' </summary>
    Public Sub SaveSelection(Optional ByVal iKey As Integer = -1)

        Dim iStart, iLength As Integer

        Try
            If gfLogState Then gLogger.Write("Save Selection: " & iKey.ToString)

            ReDim Preserve mSelection(miSelectionCount)

            Call GetSelectionStartAndLength(iStart, iLength)
            With mSelection(miSelectionCount)
                ' Negative start or length values are stored as 0, so a restore never passes a
                ' negative range to SelectText.
                .iStart = IIf(iStart < 0, 0, iStart)
                .iLength = IIf(iLength < 0, 0, iLength)
            End With

            miSelectionCount += 1
        Catch ex As Exception
            gLogger.WriteException(ex, "Rtf", "SaveSelection")
        End Try

    End Sub


    Public Sub RestoreSelection(Optional ByVal iKey As Integer = -1)

        Try
            If gfLogState Then gLogger.Write("Restore Selection: " & iKey.ToString)
            ' With nothing saved, a restore changes nothing and leaves the current selection as it
            ' is.
            If miSelectionCount = 0 Then
                If gfLogState Then gLogger.Write("Restore Selection EXITING EARLY.")
                Exit Sub
            End If

            miSelectionCount -= 1
            With mSelection(miSelectionCount)
                Call SelectText(.iStart, .iLength)
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "Rtf", "RestoreSelection")
        End Try

    End Sub


    Public Sub GetScrollNotifications()

        Try
            ' Sending EM_SETEVENTMASK with zero returns the old mask and clears it; OR-ing in the
            ' scroll bit and sending that value puts back the old flags plus scroll notifications.
            miEventMask = ENM_SCROLL Or Win32API.SendMessageByVal(miHandle, EM_SETEVENTMASK, 0, 0)
            Call Win32API.SendMessageByVal(miHandle, EM_SETEVENTMASK, 0, miEventMask)
        Catch ex As Exception
            gLogger.WriteException(ex, "Rtf", "GetScrollNotifications")
        End Try

    End Sub


    ''' <summary>
    ''' Calls nest, for example Begin, Begin, End leaves the count at 1 and redraw still off. Only
    ''' the outermost call pauses drawing, and every call needs a matching EndUpdate.
    ''' </summary>
    Public Sub BeginUpdate()

        Try
            miUpdateCount += 1
            If miUpdateCount > 1 Then Exit Sub

            ' Get the current event mask
            miEventMask = Win32API.SendMessageByVal(miHandle, EM_SETEVENTMASK, 0, 0)
            ' stop redraw.
            Call Win32API.SendMessageByVal(miHandle, WM_SETREDRAW, 0, 0)
        Catch ex As Exception
            gLogger.WriteException(ex, "Rtf", "BeginUpdate")
        End Try

    End Sub


    ''' <summary>
    ''' Only the call that brings the count to zero turns drawing back on, restores the saved event
    ''' mask and calls the derived Refresh.
    ''' </summary>
    Public Sub EndUpdate()

        Try
            miUpdateCount -= 1
            If miUpdateCount > 0 Then Exit Sub

            ' and redraw.
            Call Win32API.SendMessageByVal(miHandle, WM_SETREDRAW, 1, 0)
            ' Restore the event mask
            Call Win32API.SendMessageByVal(miHandle, EM_SETEVENTMASK, 0, miEventMask)
            Call Refresh()
        Catch ex As Exception
            gLogger.WriteException(ex, "Rtf", "EndUpdate")
        End Try

    End Sub


    ''' <summary>
    ''' Zero-based line that holds the start of the current selection.
    ''' </summary>
    Public ReadOnly Property LineNumber() As Int32
        Get
            Dim iCharacter, iLength As Integer

            Call GetSelectionStartAndLength(iCharacter, iLength)
            LineNumber = Win32API.SendMessageByVal(miHandle, EM_EXLINEFROMCHAR, 0, iCharacter)
        End Get
    End Property

    ''' <summary>
    ''' Reads the spacing of the paragraph at the selection from the control. If the call fails, it
    ''' returns 0.
    ''' </summary>
    Public Function GetLineSpacing() As Integer
        Try
            Dim pf As Win32API.STRUCT_PARAFORMAT2 = New Win32API.STRUCT_PARAFORMAT2()
            pf.cbSize = Runtime.InteropServices.Marshal.SizeOf(pf)
            pf.dwMask = Win32API.PARAFORMAT_2.PFM_LINESPACING
            pf.bLineSpacingRule = Win32API.LineSpacingRule.Fixed
            Call Win32API.SendMessageParaFormat2(miHandle, EM_GETPARAFORMAT, 0, pf)
            GetLineSpacing = pf.dyLineSpacing
        Catch ex As Exception
            gLogger.WriteException(ex, "Rtf", "GetLineSpacing")
        End Try
    End Function

    ''' <summary>
    ''' The getter returns the last value set here, not what the control holds; GetLineSpacing reads
    ''' the control. The setter applies the value as fixed spacing to the paragraphs in the
    ''' selection.
    ''' </summary>
    Public Property LineSpacing() As Integer
        Get
            LineSpacing = miLineSpacing
        End Get
        Set(ByVal Value As Integer)
            miLineSpacing = Value
            Dim pf As Win32API.STRUCT_PARAFORMAT2 = New Win32API.STRUCT_PARAFORMAT2()
            pf.cbSize = Runtime.InteropServices.Marshal.SizeOf(pf)
            pf.dwMask = Win32API.PARAFORMAT_2.PFM_LINESPACING
            pf.bLineSpacingRule = Win32API.LineSpacingRule.Fixed
            pf.dyLineSpacing = Value
            Call Win32API.SendMessageParaFormat2(miHandle, EM_SETPARAFORMAT, 0, pf)
        End Set
    End Property

    ''' <summary>
    ''' Returns the character index of the first character on the given zero-based line.
    ''' </summary>
    Public Function LineToCharacter(ByVal iLine As Integer) As Integer

        LineToCharacter = Win32API.SendMessageByVal(miHandle, EM_LINEINDEX, iLine, 0)

    End Function


    Public Sub SetScrollPosition(ByVal x As Integer, ByVal y As Integer)
        Try
            Dim xy As Win32API.STRUCT_POINT = New Win32API.STRUCT_POINT()
            xy.x = x
            xy.y = y
            Call Win32API.SendMessagePoint(miHandle, EM_SETSCROLLPOS, 0, xy)
        Catch ex As Exception
            gLogger.WriteException(ex, "MsRTF", "SetScrollPosition")
        End Try
    End Sub


    Public Sub SetReadOnly()

        Try
            ' ECOOP_OR adds the option to the control's current options without clearing the
            ' others.
            Call Win32API.SendMessageByVal(miHandle, EM_SETOPTIONS, ECOOP_OR, ECO_READONLY)
        Catch ex As Exception
            gLogger.WriteException(ex, "MsRTF", "SetReadOnly")
        End Try
    End Sub


    Public Sub SetNoHideSelection()

        Try
            Call Win32API.SendMessageByVal(miHandle, EM_SETOPTIONS, ECOOP_OR, ECO_NOHIDESEL)
        Catch ex As Exception
            gLogger.WriteException(ex, "MsRTF", "SetNoHideSelection")
        End Try
    End Sub

    ''' <summary>
    ''' Derived classes supply selection access and refresh; SaveSelection, RestoreSelection,
    ''' FindTextEx and EndUpdate call these.
    ''' </summary>
    Public MustOverride Sub SelectText(ByVal iStart As Integer, ByVal iLength As Integer)
    Public MustOverride Sub GetSelectionStartAndLength(ByRef iStart As Integer, ByRef iLength As Integer)
    Public MustOverride Sub Refresh()
    Public MustOverride ReadOnly Property TextLength() As Integer

    ''' <summary>
    ''' Returns False for empty or Nothing text, for no match, or on an exception. On a match it
    ''' selects the found text.
    ''' </summary>
    Public Function FindTextEx(ByVal sText As String, ByVal fDown As Boolean, ByVal fMatchCase As Boolean) As Boolean

        Dim iCharacter, iLength As Integer
        Dim iFlags As Integer
        Dim tFinder As Win32API.STRUCT_FINDTEXTEX

        Try
            If sText Is Nothing OrElse sText.Length = 0 Then Exit Function

            Call GetSelectionStartAndLength(iCharacter, iLength)

            If fDown Then
                iFlags = FR_DOWN
                ' A forward search starts just after the current selection, so repeated searches
                ' move on past the last match.
                tFinder.chrg.cpMin = iCharacter + iLength
                tFinder.chrg.cpMax = TextLength
            Else
                ' A backward search runs from the selection start back to the start of the text.
                tFinder.chrg.cpMin = iCharacter
                tFinder.chrg.cpMax = 0
            End If
            If fMatchCase Then
                iFlags = iFlags Or FR_MATCHCASE
            End If
            tFinder.lpstrText = sText
            Call Win32API.SendMessageFindTextEx(miHandle, EM_FINDTEXTEX, iFlags, tFinder)
            If tFinder.chrgText.cpMin <> -1 AndAlso tFinder.chrgText.cpMax <> -1 Then
                ' chrgText holds the found range; for example, a match from 10 to 15 selects start
                ' 10 with length 5.
                Call SelectText(tFinder.chrgText.cpMin, tFinder.chrgText.cpMax - tFinder.chrgText.cpMin)
                FindTextEx = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "RTF", "FindTextEx")
        End Try

    End Function

    Public ReadOnly Property Handle() As Int32

        Get
            Handle = miHandle
        End Get

    End Property


    Public Sub SetScrollBarsHide()

        Try
            ' Hides both the horizontal and vertical scroll bars.
            Call Win32API.ShowScrollBar(miHandle, SB_BOTH, 0)
        Catch ex As Exception
            gLogger.WriteException(ex, "MsRTF", "SetScrollBarsHide")
        End Try
    End Sub


    Public ReadOnly Property LineCount() As Integer
        Get
            LineCount = Win32API.SendMessageByVal(miHandle, EM_GETLINECOUNT, 0, 0)
        End Get
    End Property


End Class
