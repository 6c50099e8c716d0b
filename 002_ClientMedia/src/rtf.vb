''' <summary>
''' Every Win32 message goes to the handle passed to New; derived classes supply selecting text,
''' reading the selection, refreshing and the text length.
''' </summary>
Public MustInherit Class Rtf
    Dim miLineSpacing As Integer
    Public MustOverride Sub SelectText(ByVal iStart As Integer, ByVal iLength As Integer)
    Public MustOverride Sub GetSelectionStartAndLength(ByRef iStart As Integer, ByRef iLength As Integer)
    Public MustOverride Sub Refresh()
    Public MustOverride ReadOnly Property TextLength() As Integer
    Private Structure Selection
        Dim iStart As Integer
        Dim iLength As Integer
    End Structure
    ''' <summary>
    ''' miSelectionCount is the number of selections saved and not yet restored, and mSelection
    ''' holds them as a stack.
    ''' </summary>
    Private miSelectionCount As Integer
    Private mSelection() As Selection
    ''' <summary>
    ''' Pushes the current selection, storing a negative start or length as 0; iKey is only logged,
    ''' so saves and restores pair by order, last saved first restored.
    ''' </summary>
    Public Sub SaveSelection(Optional ByVal iKey As Integer = -1)
        If gfLogState Then gLogger.Write("Save Selection: " & iKey.ToString)
        ReDim Preserve mSelection(miSelectionCount)

        Dim iLength As Integer
        Dim iStart As Integer
        GetSelectionStartAndLength(iStart, iLength)
        Dim iIndex As Integer = miSelectionCount
        mSelection(iIndex).iStart = IIf(iStart < 0, 0, iStart)
        mSelection(iIndex).iLength = IIf(iLength < 0, 0, iLength)
        miSelectionCount += 1
    End Sub
    ''' <summary>
    ''' Pops the most recent saved selection and reselects it; with nothing saved it only logs and
    ''' returns, so an extra restore leaves the selection as it is.
    ''' </summary>
    Public Sub RestoreSelection(Optional ByVal iKey As Integer = -1)
        If gfLogState Then gLogger.Write("Restore Selection: " & iKey.ToString)
        If miSelectionCount = 0 Then
            If gfLogState Then gLogger.Write("Restore Selection EXITING EARLY.")
            Exit Sub
        End If

        miSelectionCount -= 1
        Dim iIndex As Integer = miSelectionCount
        SelectText(mSelection(iIndex).iStart, mSelection(iIndex).iLength)
    End Sub
    ''' <summary>
    ''' Shared by GetScrollNotifications and the outermost BeginUpdate, and written back by
    ''' EndUpdate, so whichever of them stored it last decides the mask EndUpdate restores.
    ''' </summary>
    Private miEventMask As Integer
    Public Sub GetScrollNotifications()
        ' EM_SETEVENTMASK returns the previous mask, so this call reads it (briefly setting the
        ' mask to 0) and ORs in 4; the next line writes the combined mask back.
        miEventMask = 4 Or Win32API.SendMessageByVal(miHandle, Win32API.EM_SETEVENTMASK, 0, 0)
        Win32API.SendMessageByVal(miHandle, Win32API.EM_SETEVENTMASK, 0, miEventMask)
    End Sub
    Dim miUpdateCount As Integer
    ''' <summary>
    ''' Calls nest: only the first BeginUpdate saves the event mask, clears it and stops redrawing,
    ''' and only the matching last EndUpdate undoes this; Begin, Begin, End leaves the count at 1
    ''' and the control still frozen.
    ''' </summary>
    Public Sub BeginUpdate()
        miUpdateCount += 1
        If miUpdateCount > 1 Then Exit Sub
        miEventMask = Win32API.SendMessageByVal(miHandle, Win32API.EM_SETEVENTMASK, 0, 0)
        Win32API.SendMessageByVal(miHandle, Win32API.WM_SETREDRAW, 0, 0)
    End Sub

    ''' <summary>
    ''' At a count of 0 this turns redrawing back on, restores the saved mask and calls Refresh,
    ''' since nothing was painted while redraw was off.
    ''' </summary>
    Public Sub EndUpdate()
        miUpdateCount -= 1
        If miUpdateCount > 0 Then Exit Sub
        Win32API.SendMessageByVal(miHandle, Win32API.WM_SETREDRAW, 1, 0)
        Win32API.SendMessageByVal(miHandle, Win32API.EM_SETEVENTMASK, 0, miEventMask)
        Refresh()
    End Sub

    Public ReadOnly Property LineNumber() As Integer
        Get
            Dim iLength As Integer
            Dim iStart As Integer
            GetSelectionStartAndLength(iStart, iLength)
            Return Win32API.SendMessageByVal(miHandle, Win32API.EM_EXLINEFROMCHAR, 0, iStart)
        End Get
    End Property

    ''' <summary>
    ''' Reads the paragraph format of the current selection from the control, unlike the LineSpacing
    ''' getter, which returns the cached value; if the call throws, the exception is logged and 0 is
    ''' returned.
    ''' </summary>
    Public Function GetLineSpacing() As Integer
        Dim iVal As Integer
        Try
            Dim pf As New Win32API.STRUCT_PARAFORMAT2
            pf.cbSize = Runtime.InteropServices.Marshal.SizeOf(pf)
            pf.dwMask = Win32API.PFM_LINESPACING
            pf.bLineSpacingRule = Win32API.LineSpacingRule.AtLeast
            Win32API.SendMessageParaFormat2(miHandle, Win32API.EM_GETPARAFORMAT, 0, pf)
            iVal = pf.dyLineSpacing
        Catch ex As Exception
            gLogger.WriteException(ex, "Rtf", "GetLineSpacing")
        End Try
        Return iVal
    End Function

    Public Property LineSpacing() As Integer
        Get
            Return miLineSpacing
        End Get
        Set(ByVal Value As Integer)
            ' The cache is updated before the message is sent, and the spacing applies to the
            ' paragraphs in the current selection.
            miLineSpacing = Value
            Dim pf As New Win32API.STRUCT_PARAFORMAT2
            pf.cbSize = Runtime.InteropServices.Marshal.SizeOf(pf)
            pf.dwMask = Win32API.PFM_LINESPACING
            pf.bLineSpacingRule = Win32API.LineSpacingRule.AtLeast
            pf.dyLineSpacing = Value
            Win32API.SendMessageParaFormat2(miHandle, Win32API.EM_SETPARAFORMAT, 0, pf)
        End Set
    End Property
    Public Function LineToCharacter(ByVal iLine As Integer) As Integer
        ' EM_LINEINDEX gives the index of the line's first character, or -1 when the line is past
        ' the last one.
        Return Win32API.SendMessageByVal(miHandle, Win32API.EM_LINEINDEX, iLine, 0)
    End Function

    Public Sub SetScrollPosition(ByVal x As Integer, ByVal y As Integer)
        Try
            Dim p As New Win32API.STRUCT_POINT
            p.x = x
            p.y = y
            Win32API.SendMessagePoint(miHandle, Win32API.EM_SETSCROLLPOS, 0, p)
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "MsRTF", "SetScrollPosition")
        End Try
    End Sub

    Public Sub SetReadOnly()
        Try
            Win32API.SendMessageByVal(miHandle, Win32API.EM_SETOPTIONS, Win32API.ECOOP_OR, Win32API.ECO_READONLY)
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "MsRTF", "SetReadOnly")
        End Try
    End Sub

    Public Sub SetNoHideSelection()
        Try
            Win32API.SendMessageByVal(miHandle, Win32API.EM_SETOPTIONS, Win32API.ECOOP_OR, Win32API.ECO_NOHIDESEL)
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "MsRTF", "SetNoHideSelection")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when a match was found and selected; empty or Nothing text, no match and a
    ''' thrown exception all return False.
    ''' </summary>
    Public Function FindTextEx(ByVal sText As String, ByVal fDown As Boolean, ByVal fMatchCase As Boolean) As Boolean
        Try
            If sText Is Nothing OrElse sText.Length = 0 Then Exit Function

            Dim iLen As Integer
            Dim iStart As Integer
            GetSelectionStartAndLength(iStart, iLen)

            Dim iDir As Integer
            Dim ft As Win32API.STRUCT_FINDTEXTEX
            ' Example: selection start 10, length 3 searches 13 to the end of the text downward, or
            ' 10 back to 0 upward, where leaving FR_DOWN out makes the search run backward.
            If fDown Then
                iDir = Win32API.FR_DOWN
                ft.chrg.cpMin = iStart + iLen
                ft.chrg.cpMax = TextLength
            Else
                ft.chrg.cpMin = iStart
                ft.chrg.cpMax = 0
            End If
            If fMatchCase Then iDir = iDir Or Win32API.FR_MATCHCASE

            ft.lpstrText = sText
            Win32API.SendMessageFindTextEx(miHandle, Win32API.EM_FINDTEXTEX, iDir, ft)
            ' EM_FINDTEXTEX sets chrgText to the found range, or to -1 when nothing matched.
            If ft.chrgText.cpMin <> -1 AndAlso ft.chrgText.cpMax <> -1 Then
                SelectText(ft.chrgText.cpMin, ft.chrgText.cpMax - ft.chrgText.cpMin)
                FindTextEx = True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "MsRTF", "FindTextEx")
        End Try
    End Function

    Protected miHandle As Integer
    Public ReadOnly Property Handle() As Integer
        Get
            Return miHandle
        End Get
    End Property

    Public Sub SetScrollBarsHide()
        Try
            Win32API.ShowScrollBar(miHandle, Win32API.SB_BOTH, 0)
        Catch ex As Exception
            CMMain.gLogger.WriteException(ex, "MsRTF", "SetNoHideSelection")
        End Try
    End Sub
    ReadOnly Property LineCount() As Integer
        Get
            Return Win32API.SendMessageByVal(miHandle, Win32API.EM_GETLINECOUNT, 0, 0)
        End Get
    End Property

    Public Sub New(ByVal iHandle As Integer)
        miHandle = iHandle
    End Sub
End Class
