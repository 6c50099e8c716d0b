' Every messaging call resolves its handle through FindControl, so it only ever reaches a control
' of this process. A text-box message is answered from the control's own properties. Any other
' message is built into a Message and passed to the control's WndProc by Deliver; PostMessage
' queues the same Deliver call with BeginInvoke. Two dictionaries keyed by window handle hold the
' event mask and line spacing, which the control has no property for. Both profile calls first fix
' the path's case with ActualPath, then split the file into lines with ReadProfile and locate the
' entry with FindProfileSection and FindProfileKey. A write rebuilds the whole file from that line
' list.
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' The Windows messages, structures and calls the program sends to its rich text boxes, its own
''' windows and the profile (INI) files. No Windows DLL can be called on this machine, so each call
''' does its work in managed code: a message to a text box goes through the control's own members,
''' a message to another window of this process goes to that window's WndProc, and the profile
''' calls read and write the INI file themselves. A window of another program can't be reached:
''' messages to it return 0 (PostMessage False).
''' </summary>
Module Win32API

#Region " Messages and flags "
    ''' <summary>
    ''' Message numbers compared against wMsg below. In SendMessageByVal, a number not matched by a
    ''' case reaches the control's WndProc through Deliver.
    ''' </summary>
    Public Const WM_SETREDRAW As Integer = &HB
    Public Const WM_COPYDATA As Integer = &H4A
    Public Const WM_SYSCOMMAND As Integer = &H112
    Public Const WM_HOTKEY As Integer = &H312
    Public Const SC_MINIMIZE As Integer = &HF020
    Public Const SC_RESTORE As Integer = &HF120

    ''' <summary>
    ''' Edit and rich-edit message numbers. Each one is answered only by the SendMessage variant
    ''' whose lParam type fits it: scroll positions in SendMessagePoint, searches in
    ''' SendMessageFindTextEx, formats in the CharFormat2 and ParaFormat2 variants.
    ''' </summary>
    Public Const EM_GETLINECOUNT As Integer = &HBA
    Public Const EM_LINEINDEX As Integer = &HBB
    Public Const EM_REPLACESEL As Integer = &HC2
    Public Const EM_UNDO As Integer = &HC7
    Public Const EM_EXLINEFROMCHAR As Integer = &H436
    Public Const EM_GETCHARFORMAT As Integer = &H43A
    Public Const EM_GETEVENTMASK As Integer = &H43B
    Public Const EM_GETPARAFORMAT As Integer = &H43D
    Public Const EM_SETCHARFORMAT As Integer = &H444
    Public Const EM_SETEVENTMASK As Integer = &H445
    Public Const EM_SETPARAFORMAT As Integer = &H447
    Public Const EM_SETOPTIONS As Integer = &H44D
    Public Const EM_FINDTEXTEX As Integer = &H44F
    Public Const EM_GETTEXTLENGTHEX As Integer = &H45F
    Public Const EM_GETSCROLLPOS As Integer = &H4DD
    Public Const EM_SETSCROLLPOS As Integer = &H4DE
    Public Const EM_SETZOOM As Integer = &H4E1

    ''' <summary>
    ''' In EM_SETOPTIONS only ECOOP_AND turns the named options off. ECOOP_SET, ECOOP_OR and
    ''' ECOOP_XOR all turn them on.
    ''' </summary>
    Public Const ECOOP_SET As Integer = 1
    Public Const ECOOP_OR As Integer = 2
    Public Const ECOOP_AND As Integer = 3
    Public Const ECOOP_XOR As Integer = 4
    Public Const ECO_NOHIDESEL As Integer = &H100
    Public Const ECO_READONLY As Integer = &H800

    ''' <summary>
    ''' In SendMessageFindTextEx, FR_DOWN picks a forward search and its absence a backward one.
    ''' FR_MATCHCASE picks an ordinal comparison over an ordinal case-insensitive one, and
    ''' FR_WHOLEWORD rejects matches touching a letter or digit.
    ''' </summary>
    Public Const FR_DOWN As Integer = 1
    Public Const FR_WHOLEWORD As Integer = 2
    Public Const FR_MATCHCASE As Integer = 4

    ''' <summary>
    ''' ShowScrollBar doesn't read wBar, so each of these values shows or hides both bars.
    ''' </summary>
    Public Const SB_HORZ As Integer = 0
    Public Const SB_VERT As Integer = 1
    Public Const SB_BOTH As Integer = 3

    ''' <summary>
    ''' SendMessageCharFormat2 always acts on the current selection and reads only these two mask
    ''' bits when setting.
    ''' </summary>
    Public Const SCF_SELECTION As Integer = 1
    Public Const CFM_BACKCOLOR As Integer = &H4000000
    Public Const CFM_COLOR As Integer = &H40000000

    ''' <summary>
    ''' PFA values map to HorizontalAlignment in SendMessageParaFormat2; any other wAlignment is
    ''' applied as Left.
    ''' </summary>
    Public Const PFM_ALIGNMENT As Integer = &H8
    Public Const PFM_LINESPACING As Integer = &H100
    Public Const PFA_LEFT As Short = 1
    Public Const PFA_RIGHT As Short = 2
    Public Const PFA_CENTER As Short = 3

    ''' <summary>
    ''' mouse_event acts only on MOUSEEVENTF_LEFTUP; the other flags leave nothing done beyond
    ''' moving the pointer.
    ''' </summary>
    Public Const MOUSEEVENTF_LEFTDOWN As Integer = &H2
    Public Const MOUSEEVENTF_LEFTUP As Integer = &H4
    Public Const MOUSEEVENTF_ABSOLUTE As Integer = &H8000

    ''' <summary>
    ''' Values returned by GetDriveType, mapped from System.IO.DriveType; this enum hides that one
    ''' inside the module, so the code names it as IO.DriveType.
    ''' </summary>
    Public Enum DriveType
        Unknown = 0
        NoRootDirectory = 1
        Removable = 2
        Fixed = 3
        Remote = 4
        CDROM = 5
        RAMDisk = 6
    End Enum

    Public Enum LineSpacingRule As Byte
        [Single] = 0
        OneAndHalf = 1
        [Double] = 2
        AtLeast = 3
        Fixed = 4
        Multiple = 5
    End Enum

    Public Enum PARAFORMAT_2
        PFM_ALIGNMENT = &H8
        PFM_LINESPACING = &H100
    End Enum
#End Region

#Region " Structures "
    ''' <summary>
    ''' A pixel offset of the view from the document's first character, read and written by
    ''' SendMessagePoint.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure STRUCT_POINT
        Public x As Integer
        Public y As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure STRUCT_CHARRANGE
        Public cpMin As Integer
        Public cpMax As Integer
    End Structure

    ''' <summary>
    ''' chrg is the range to search, given in either order; chrgText receives the match as start and
    ''' one-past-end, or -1 and -1.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure STRUCT_FINDTEXTEX
        Public chrg As STRUCT_CHARRANGE
        Public lpstrText As String
        Public chrgText As STRUCT_CHARRANGE
    End Structure

    ''' <summary>
    ''' Neither field is read: the length reported is always the control's TextLength.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure STRUCT_GETTEXTLENGTHEX
        Public flags As Integer
        Public codepage As Integer
    End Structure

    ''' <summary>
    ''' Only dwMask, dwEffects, crTextColor and crBackColor are read or written here. The colors are
    ''' COLORREF integers converted with ColorTranslator.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure STRUCT_CHARFORMAT2
        Public Const CFM_COLOR As Integer = &H40000000
        Public Const CFM_BACKCOLOR As Integer = &H4000000
        Public Const CFE_AUTOBACKCOLOR As Integer = &H4000000
        Public cbSize As Integer
        Public dwMask As Integer
        Public dwEffects As Integer
        Public yHeight As Integer
        Public yOffset As Integer
        Public crTextColor As Integer
        Public bCharSet As Byte
        Public bPitchAndFamily As Byte
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public szFaceName As String
        Public wWeight As Short
        Public sSpacing As Short
        Public crBackColor As Integer
        Public lcid As Integer
        Public dwReserved As Integer
        Public sStyle As Short
        Public wKerning As Short
        Public bUnderlineType As Byte
        Public bAnimation As Byte
        Public bRevAuthor As Byte
        Public bReserved1 As Byte
    End Structure

    ''' <summary>
    ''' Only dwMask, wAlignment and dyLineSpacing are read or written by SendMessageParaFormat2.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure STRUCT_PARAFORMAT2
        Public Const PFM_ALIGNMENT As Integer = &H8
        Public Const PFM_LINESPACING As Integer = &H100
        Public cbSize As Integer
        Public dwMask As Integer
        Public wNumbering As Short
        Public wEffects As Short
        Public dxStartIndent As Integer
        Public dxRightIndent As Integer
        Public dxOffset As Integer
        Public wAlignment As Short
        Public cTabCount As Short
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> Public rgxTabs() As Integer
        Public dySpaceBefore As Integer
        Public dySpaceAfter As Integer
        Public dyLineSpacing As Integer
        Public sStyle As Short
        Public bLineSpacingRule As Byte
        Public bOutlineLevel As Byte
        Public wShadingWeight As Short
        Public wShadingStyle As Short
        Public wNumberingStart As Short
        Public wNumberingStyle As Short
        Public wNumberingTab As Short
        Public wBorderSpace As Short
        Public wBorderWidth As Short
        Public wBorders As Short
    End Structure

    ''' <summary>
    ''' SendMessage copies this structure into unmanaged memory, but not the block lpData points to.
    ''' The caller must keep that data alive until the call returns.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure
#End Region

    ''' <summary>
    ''' Paragraph line spacing that a rich text box can't hold itself, kept per control (twips).
    ''' </summary>
    Private mLineSpacing As New Dictionary(Of IntPtr, Integer)
    ''' <summary>
    ''' Keyed by window handle, like mLineSpacing. A control whose handle is recreated has no entry
    ''' under the new handle and reads 0.
    ''' </summary>
    Private mEventMask As New Dictionary(Of IntPtr, Integer)

#Region " Messages "
    ''' <summary>
    ''' hWnd, wParam and lParam may be an IntPtr, a number, a Boolean or Nothing; ToPtr and ToInt
    ''' convert them. A control that is not a text box, or no control at all, goes straight to
    ''' Deliver, which answers 0 for Nothing.
    ''' </summary>
    Public Function SendMessageByVal(ByVal hWnd As Object, ByVal wMsg As Integer, ByVal wParam As Object, ByVal lParam As Object) As Integer
        Dim ctl As Control = FindControl(hWnd)
        Dim iW As Integer = ToInt(wParam), iL As Integer = ToInt(lParam)
        Dim txt As TextBoxBase = TryCast(ctl, TextBoxBase)
        If txt Is Nothing Then Return Deliver(ctl, wMsg, ToPtr(wParam), ToPtr(lParam))

        Select Case wMsg
            Case EM_GETLINECOUNT
                ' An empty box has no Lines, and Max still reports one line, as an edit control
                ' does.
                Return Math.Max(1, txt.Lines.Length)
            Case EM_LINEINDEX
                If iW < 0 Then iW = txt.GetLineFromCharIndex(txt.SelectionStart)
                ' Line numbers are zero-based; the result is the character index where that line
                ' starts.
                Return txt.GetFirstCharIndexFromLine(iW)
            Case EM_EXLINEFROMCHAR
                ' The character index comes from lParam, not wParam.
                Return txt.GetLineFromCharIndex(iL)
            Case EM_UNDO
                ' Reports 1 whether or not there was anything to undo.
                If txt.CanUndo Then txt.Undo()
                Return 1
            Case WM_SETREDRAW
                ' Both statements after Else belong to the Else branch of this single-line If, so
                ' the repaint follows only a nonzero wParam.
                If iW = 0 Then txt.SuspendLayout() Else txt.ResumeLayout() : txt.Invalidate()
                Return 0
            Case EM_SETEVENTMASK
                Dim iOld As Integer = 0
                mEventMask.TryGetValue(txt.Handle, iOld)
                ' The mask is only recorded, so a caller that saves it and later restores it gets
                ' back the value it set.
                mEventMask(txt.Handle) = iL
                Return iOld
            Case EM_GETEVENTMASK
                Dim iOld As Integer = 0
                mEventMask.TryGetValue(txt.Handle, iOld)
                Return iOld
            Case EM_SETOPTIONS
                ' For example, (ECOOP_OR, ECO_READONLY) makes the box read-only; (ECOOP_AND,
                ' ECO_READONLY) makes it editable.
                Dim fOn As Boolean = (iW <> ECOOP_AND)
                If (iL And ECO_READONLY) <> 0 Then txt.ReadOnly = fOn
                ' HideSelection is the inverse of ECO_NOHIDESEL, so turning the option on sets it
                ' False.
                If (iL And ECO_NOHIDESEL) <> 0 Then txt.HideSelection = Not fOn
                ' Returns the bits passed in, not the control's full resulting option set.
                Return iL
            Case EM_SETZOOM
                Dim rtb As RichTextBox = TryCast(txt, RichTextBox)
                If rtb IsNot Nothing Then
                    ' The zoom is the ratio wParam / lParam: 3 and 2 give 1.5. A zero in either
                    ' part resets the zoom to 1.0.
                    If iW = 0 OrElse iL = 0 Then rtb.ZoomFactor = 1.0F Else rtb.ZoomFactor = CSng(iW / iL)
                End If
                Return 1
            Case Else
                Return Deliver(ctl, wMsg, ToPtr(wParam), ToPtr(lParam))
        End Select
    End Function

    ''' <summary>
    ''' Only EM_REPLACESEL does anything: the selection is replaced by lParam and wParam is not
    ''' read. Any other message, or a control that is not a text box, returns 0.
    ''' </summary>
    Public Function SendMessageString(ByVal hWnd As Object, ByVal wMsg As Integer, ByVal wParam As Object, ByVal lParam As String) As Integer
        Dim txt As TextBoxBase = TryCast(FindControl(hWnd), TextBoxBase)
        If txt IsNot Nothing AndAlso wMsg = EM_REPLACESEL Then
            txt.SelectedText = lParam
            Return 1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' The flags in wParam are not consulted; the result is always the character count from
    ''' TextLength, or 0 with no text box.
    ''' </summary>
    Public Function SendMessageGetTextLengthEx(ByVal hWnd As Object, ByVal wMsg As Integer, ByRef wParam As STRUCT_GETTEXTLENGTHEX, ByVal lParam As Object) As Integer
        Dim txt As TextBoxBase = TryCast(FindControl(hWnd), TextBoxBase)
        If txt Is Nothing Then Return 0
        Return txt.TextLength
    End Function

    Public Function SendMessagePoint(ByVal hWnd As Object, ByVal wMsg As Integer, ByVal wParam As Object, ByRef lParam As STRUCT_POINT) As Integer
        Dim txt As TextBoxBase = TryCast(FindControl(hWnd), TextBoxBase)
        If txt Is Nothing Then Return 0
        Select Case wMsg
            Case EM_GETSCROLLPOS
                ' The document position of the first visible character is the scroll offset.
                Dim iFirst As Integer = txt.GetCharIndexFromPosition(New Point(1, 1))
                ' Positions are client coordinates, so text scrolled past shows at negative
                ' values. If character 0 sits at Y -300 and the first visible one at Y 2, the
                ' offset is 302. Max keeps the result non-negative.
                Dim pt As Point = txt.GetPositionFromCharIndex(iFirst)
                Dim pt0 As Point = txt.GetPositionFromCharIndex(0)
                lParam.x = Math.Max(0, pt.X - pt0.X)
                lParam.y = Math.Max(0, pt.Y - pt0.Y)
                Return 1
            Case EM_SETSCROLLPOS
                Dim pt0 As Point = txt.GetPositionFromCharIndex(0)
                ' The requested offset is turned back into the character nearest that document
                ' point, measured from where character 0 now lies.
                Dim iChar As Integer = txt.GetCharIndexFromPosition(New Point(pt0.X + lParam.x, pt0.Y + lParam.y))
                Dim iStart As Integer = txt.SelectionStart, iLength As Integer = txt.SelectionLength
                ' Scrolling to the end first puts the view below the target, so the next
                ' ScrollToCaret has to move up to reach it.
                txt.Select(txt.TextLength, 0)
                txt.ScrollToCaret()
                txt.Select(iChar, 0)
                txt.ScrollToCaret()
                ' Puts back the caller's selection without scrolling again, so the new view stays.
                txt.Select(iStart, iLength)
                Return 1
        End Select
        ' Messages other than the two scroll-position ones return 0.
        Return 0
    End Function

    Public Function SendMessageFindTextEx(ByVal hWnd As Object, ByVal wMsg As Integer, ByVal wParam As Object, ByRef lParam As STRUCT_FINDTEXTEX) As Integer
        ' Reset before any early return, so a missing control or empty search text also leaves
        ' chrgText reading as not found.
        lParam.chrgText.cpMin = -1
        lParam.chrgText.cpMax = -1
        Dim txt As TextBoxBase = TryCast(FindControl(hWnd), TextBoxBase)
        If txt Is Nothing OrElse String.IsNullOrEmpty(lParam.lpstrText) Then Return -1

        Dim iFlags As Integer = ToInt(wParam)
        Dim sText As String = txt.Text
        ' The range may be given in either order, and a negative start is clamped to 0.
        Dim iMin As Integer = Math.Max(0, Math.Min(lParam.chrg.cpMin, lParam.chrg.cpMax))
        Dim iMax As Integer = Math.Max(lParam.chrg.cpMin, lParam.chrg.cpMax)
        ' A negative end, or one past the text, means search to the last character. On a
        ' 10-character text, (-1, -1) gives the window 0..9 and (5, 100) gives 5..9.
        If iMax < 0 OrElse iMax >= sText.Length Then iMax = sText.Length - 1
        ' Empty text gives iMax -1 below iMin 0, so nothing is searched.
        If iMax < iMin Then Return -1
        Dim comparison As StringComparison = If((iFlags And FR_MATCHCASE) <> 0, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim iFound As Integer = -1
        ' Both IndexOf and LastIndexOf here search only the window iMin..iMax, and a match must
        ' fit inside it entirely.
        Dim iCount As Integer = iMax - iMin + 1
        Do
            If (iFlags And FR_DOWN) <> 0 Then
                iFound = sText.IndexOf(lParam.lpstrText, iMin, iCount, comparison)
            Else
                iFound = sText.LastIndexOf(lParam.lpstrText, iMin + iCount - 1, iCount, comparison)
            End If
            If iFound < 0 OrElse (iFlags And FR_WHOLEWORD) = 0 OrElse IsWholeWord(sText, iFound, lParam.lpstrText.Length) Then Exit Do
            ' Not a whole word: search on past this match.
            If (iFlags And FR_DOWN) <> 0 Then
                ' Forward: the window now starts just past the rejected match's first character.
                ' With iMin 0, iCount 10 and a rejected match at 3, the next pass searches from 4
                ' with iCount 6.
                iCount -= (iFound + 1 - iMin)
                iMin = iFound + 1
            Else
                ' Backward: the window now ends one character short of the rejected match,
                ' excluding it. Rejecting a two-character match at 6 with iMin 0 gives iCount 7,
                ' the window 0..6.
                iCount = iFound + lParam.lpstrText.Length - 1 - iMin
            End If
            iFound = -1
        Loop While iCount > 0
        If iFound >= 0 Then
            lParam.chrgText.cpMin = iFound
            ' cpMax is one past the match's last character; the function returns the match's
            ' start, or -1.
            lParam.chrgText.cpMax = iFound + lParam.lpstrText.Length
        End If
        Return iFound
    End Function

    Public Function SendMessageCharFormat2(ByVal hWnd As Object, ByVal wMsg As Integer, ByVal wParam As Object, ByRef lParam As STRUCT_CHARFORMAT2) As Integer
        Dim rtb As RichTextBox = TryCast(FindControl(hWnd), RichTextBox)
        If rtb Is Nothing Then Return 0
        Select Case wMsg
            Case EM_GETCHARFORMAT
                ' Only the text and background colors are reported; the other fields keep what the
                ' caller put in them.
                lParam.dwMask = CFM_COLOR Or CFM_BACKCOLOR
                lParam.dwEffects = 0
                lParam.crTextColor = ColorTranslator.ToWin32(rtb.SelectionColor)
                ' The background counts as automatic when the selection has none of its own or it
                ' equals the control's BackColor; crBackColor is filled either way.
                If rtb.SelectionBackColor.IsEmpty OrElse rtb.SelectionBackColor = rtb.BackColor Then
                    lParam.dwEffects = STRUCT_CHARFORMAT2.CFE_AUTOBACKCOLOR
                End If
                lParam.crBackColor = ColorTranslator.ToWin32(rtb.SelectionBackColor)
                Return 1
            Case EM_SETCHARFORMAT
                ' Each color is applied to the selection only when its mask bit is set; other mask
                ' bits are ignored.
                If (lParam.dwMask And CFM_COLOR) <> 0 Then rtb.SelectionColor = ColorTranslator.FromWin32(lParam.crTextColor)
                If (lParam.dwMask And CFM_BACKCOLOR) <> 0 Then rtb.SelectionBackColor = ColorTranslator.FromWin32(lParam.crBackColor)
                Return 1
        End Select
        ' Any message other than the get and set format ones returns 0, as does a control that is
        ' not a rich text box.
        Return 0
    End Function

    Public Function SendMessageParaFormat2(ByVal hWnd As Object, ByVal wMsg As Integer, ByVal wParam As Object, ByRef lParam As STRUCT_PARAFORMAT2) As Integer
        Dim rtb As RichTextBox = TryCast(FindControl(hWnd), RichTextBox)
        If rtb Is Nothing Then Return 0
        Select Case wMsg
            Case EM_GETPARAFORMAT
                ' Any alignment other than Center or Right is reported as left.
                Select Case rtb.SelectionAlignment
                    Case HorizontalAlignment.Center : lParam.wAlignment = PFA_CENTER
                    Case HorizontalAlignment.Right : lParam.wAlignment = PFA_RIGHT
                    Case Else : lParam.wAlignment = PFA_LEFT
                End Select
                Dim iSpacing As Integer = 0
                ' A control whose spacing was never set reports 0.
                mLineSpacing.TryGetValue(rtb.Handle, iSpacing)
                lParam.dyLineSpacing = iSpacing
                Return 1
            Case EM_SETPARAFORMAT
                If (lParam.dwMask And PFM_ALIGNMENT) <> 0 Then
                    Select Case lParam.wAlignment
                        Case PFA_CENTER : rtb.SelectionAlignment = HorizontalAlignment.Center
                        Case PFA_RIGHT : rtb.SelectionAlignment = HorizontalAlignment.Right
                        Case Else : rtb.SelectionAlignment = HorizontalAlignment.Left
                    End Select
                End If
                ' The spacing is stored for the whole control, not per paragraph, and is what
                ' EM_GETPARAFORMAT later reports for the same handle.
                If (lParam.dwMask And PFM_LINESPACING) <> 0 Then mLineSpacing(rtb.Handle) = lParam.dyLineSpacing
                Return 1
        End Select
        Return 0
    End Function

    Public Function SendMessage(ByVal hWnd As Object, ByVal wMsg As Integer, ByVal wParam As Object, ByRef lParam As COPYDATASTRUCT) As Integer
        Dim ctl As Control = FindControl(hWnd)
        If ctl Is Nothing Then Return 0
        ' The copy in unmanaged memory lets the receiving WndProc read the structure through the
        ' lParam pointer, as a WM_COPYDATA handler expects.
        Dim p As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(lParam))
        Try
            ' fDeleteOld is False because the block was just allocated and holds nothing to
            ' release.
            Marshal.StructureToPtr(lParam, p, False)
            Return Deliver(ctl, wMsg, ToPtr(wParam), p)
        Finally
            ' The block is freed as soon as Deliver returns, so the receiver must copy out what it
            ' needs during the call.
            Marshal.FreeHGlobal(p)
        End Try
    End Function

    ''' <summary>
    ''' Queues the message for a window of this program, which handles it in its WndProc once the
    ''' caller returns to the message loop. False when the window is not one of this program's.
    ''' </summary>
    Public Function PostMessage(ByVal hWnd As Object, ByVal wMsg As Object, ByVal wParam As Object, ByVal lParam As Object) As Boolean
        Dim ctl As Control = FindControl(hWnd)
        ' BeginInvoke needs a live handle, so a disposed control, or one whose handle doesn't
        ' exist yet, gets False.
        If ctl Is Nothing OrElse ctl.IsDisposed OrElse Not ctl.IsHandleCreated Then Return False
        ' Arguments are converted now, so the queued lambda captures plain values.
        Dim iMsg As Integer = ToInt(wMsg), pW As IntPtr = ToPtr(wParam), pL As IntPtr = ToPtr(lParam)
        ' Whatever the WndProc returns is discarded. Deliver checks IsDisposed again, so a control
        ' disposed before the queue runs is skipped.
        ctl.BeginInvoke(New Action(Sub() Deliver(ctl, iMsg, pW, pL)))
        Return True
    End Function

    Public Function ShowScrollBar(ByVal hWnd As Object, ByVal wBar As Integer, ByVal bShow As Object) As Boolean
        Dim txt As TextBoxBase = TryCast(FindControl(hWnd), TextBoxBase)
        Dim rtb As RichTextBox = TryCast(txt, RichTextBox)
        ' Goes through ToInt, so a Boolean True or any nonzero number shows the bars.
        Dim fShow As Boolean = ToInt(bShow) <> 0
        If rtb IsNot Nothing Then
            If fShow Then rtb.ScrollBars = RichTextBoxScrollBars.Both Else rtb.ScrollBars = RichTextBoxScrollBars.None
            Return True
        ElseIf TypeOf txt Is TextBox Then
            If fShow Then CType(txt, TextBox).ScrollBars = ScrollBars.Both Else CType(txt, TextBox).ScrollBars = ScrollBars.None
            Return True
        End If
        ' False when the handle names no TextBox or RichTextBox of this program.
        Return False
    End Function

    ''' <summary>
    ''' The handle of this program's window with that caption (the class name isn't kept here);
    ''' 0 when it has none, as for a window of another program.
    ''' </summary>
    Public Function FindWindow(ByVal sClassName As String, ByVal sWindowName As String) As IntPtr
        For Each frm As Form In Application.OpenForms
            ' The caption must match exactly, case included. With sWindowName Nothing, the first
            ' form in Application.OpenForms is returned.
            If sWindowName Is Nothing OrElse frm.Text = sWindowName Then Return frm.Handle
        Next
        Return IntPtr.Zero
    End Function

    Public Function GetFocus() As Integer
        Dim ctl As Control = Nothing
        Dim frm As Form = Form.ActiveForm
        If frm IsNot Nothing Then
            ctl = frm
            ' Follows ActiveControl down through nested containers, such as user controls and
            ' split containers, to the innermost focused control.
            Do While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
                ctl = CType(ctl, ContainerControl).ActiveControl
            Loop
        End If
        ' 0 when no form of this program is active.
        If ctl Is Nothing Then Return 0
        Return ctl.Handle.ToInt32
    End Function

    ''' <summary>
    ''' Moves the pointer to the position; a click can only be made on a control of this program,
    ''' so the left button's up event clicks the control under the pointer.
    ''' </summary>
    Public Sub mouse_event(ByVal dwFlags As Integer, ByVal dx As Integer, ByVal dy As Integer, ByVal cButtons As Integer, ByVal dwExtraInfo As Integer)
        ' dx and dy are used directly as screen pixel coordinates.
        Cursor.Position = New Point(dx, dy)
        If (dwFlags And MOUSEEVENTF_LEFTUP) <> 0 Then
            For Each frm As Form In Application.OpenForms
                ' When forms overlap, the first in Application.OpenForms whose bounds contain the
                ' point is taken, whatever is on top.
                If frm.Bounds.Contains(dx, dy) Then
                    ' GetChildAtPoint finds only a direct child of the form; the point on the form
                    ' itself is used when there is none. That control only receives focus.
                    Dim ctl As Control = frm.GetChildAtPoint(frm.PointToClient(New Point(dx, dy)))
                    If ctl Is Nothing Then ctl = frm
                    ctl.Focus()
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Function GetTickCount() As Integer
        ' Milliseconds since the system started; the value turns negative after about 24.9 days of
        ' uptime.
        Return Environment.TickCount
    End Function

    Public Function GetDriveType(ByVal sDrive As String) As Integer
        Try
            ' DriveInfo accepts forms such as C, C: or C:\. A name it rejects throws, and that is
            ' reported as NoRootDirectory.
            Select Case New DriveInfo(sDrive).DriveType
                Case IO.DriveType.CDRom : Return DriveType.CDROM
                Case IO.DriveType.Fixed : Return DriveType.Fixed
                Case IO.DriveType.Network : Return DriveType.Remote
                Case IO.DriveType.Ram : Return DriveType.RAMDisk
                Case IO.DriveType.Removable : Return DriveType.Removable
                Case IO.DriveType.NoRootDirectory : Return DriveType.NoRootDirectory
                Case Else : Return DriveType.Unknown
            End Select
        Catch ex As Exception
            Return DriveType.NoRootDirectory
        End Try
    End Function
#End Region

#Region " Profile (INI) files "
    ''' <summary>
    ''' Copies the value of the key (or sDefault when the file, section or key is missing) into
    ''' sReturned, cut to nSize - 1 characters, and returns its length. Sections and keys match
    ''' without regard to case.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal sSection As String, ByVal sKey As String, ByVal sDefault As String, ByVal sReturned As StringBuilder, ByVal nSize As Integer, ByVal sFile As String) As Integer
        Dim sValue As String = sDefault
        ' A default of Nothing is treated as empty.
        If sValue Is Nothing Then sValue = ""
        Dim asLines() As String = ReadProfile(ActualPath(sFile))
        Dim iLine As Integer = FindProfileKey(asLines, sSection, sKey)
        If iLine >= 0 Then
            Dim s As String = asLines(iLine)
            ' The value is everything after the first =, trimmed: the line Name = a=b  gives a=b.
            sValue = s.Substring(s.IndexOf("="c) + 1).Trim
            ' A value in matching quotes loses them, as Windows does.
            If sValue.Length >= 2 AndAlso ((sValue.StartsWith("""") AndAlso sValue.EndsWith("""")) OrElse (sValue.StartsWith("'") AndAlso sValue.EndsWith("'"))) Then
                ' Only a matching pair is removed: 'x' gives x, while "x' stays as written.
                sValue = sValue.Substring(1, sValue.Length - 2)
            End If
        End If
        ' With nSize 5, abcdefg becomes abcd and 4 is returned. An nSize of 0 or less doesn't
        ' shorten the value.
        If nSize > 0 AndAlso sValue.Length > nSize - 1 Then sValue = sValue.Substring(0, nSize - 1)
        ' Cleared first so the builder holds only this value.
        sReturned.Length = 0
        sReturned.Append(sValue)
        Return sValue.Length
    End Function

    ''' <summary>
    ''' Sets the key in the section, adding the section and the key where missing and creating the
    ''' file, but not its folder: False where the folder is missing, as on Windows. A sValue of
    ''' Nothing deletes the key; a sKey of Nothing deletes the whole section.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal sSection As String, ByVal sKey As String, ByVal sValue As String, ByVal sFile As String) As Boolean
        ' An empty section or file name returns False without touching any file.
        If String.IsNullOrEmpty(sSection) OrElse String.IsNullOrEmpty(sFile) Then Return False
        Try
            sFile = ActualPath(sFile)
            ' A missing file reads as no lines, so the code below adds the section and key and
            ' creates the file.
            Dim lines As New List(Of String)(ReadProfile(sFile))
            Dim iSection As Integer = FindProfileSection(lines.ToArray, sSection)
            If sKey Is Nothing Then
                If iSection >= 0 Then
                    Dim iEnd As Integer = iSection + 1
                    ' The header and every line up to the next header go, including blanks and
                    ' comments inside the section.
                    Do While iEnd < lines.Count AndAlso Not IsSectionLine(lines(iEnd))
                        iEnd += 1
                    Loop
                    lines.RemoveRange(iSection, iEnd - iSection)
                End If
            Else
                Dim iLine As Integer = FindProfileKey(lines.ToArray, sSection, sKey)
                If sValue Is Nothing Then
                    ' A key that isn't there leaves the lines unchanged, but the file is still
                    ' rewritten.
                    If iLine >= 0 Then lines.RemoveAt(iLine)
                ElseIf iLine >= 0 Then
                    ' The whole line is replaced, so the key takes the caller's spelling and any
                    ' spaces or quotes around the old value are lost.
                    lines(iLine) = sKey & "=" & sValue
                ElseIf iSection >= 0 Then
                    ' After the section's last non-blank line.
                    Dim iInsert As Integer = iSection + 1
                    Do While iInsert < lines.Count AndAlso Not IsSectionLine(lines(iInsert))
                        iInsert += 1
                    Loop
                    ' Backs up over trailing blanks so a blank line separating sections stays
                    ' after the new key. With [A], k=1, a blank line and [B], the key goes in at
                    ' index 2, before the blank.
                    Do While iInsert > iSection + 1 AndAlso lines(iInsert - 1).Trim.Length = 0
                        iInsert -= 1
                    Loop
                    lines.Insert(iInsert, sKey & "=" & sValue)
                Else
                    ' A new section is appended at the end of the file without a blank line before
                    ' it.
                    lines.Add("[" & sSection & "]")
                    lines.Add(sKey & "=" & sValue)
                End If
            End If
            ' Rewrites the whole file with CRLF line ends, in the same Encoding.Default that
            ' ReadProfile reads with.
            Global.System.IO.File.WriteAllText(sFile, String.Join(vbCrLf, lines.ToArray) & vbCrLf, Encoding.Default)
            Return True
        Catch ex As Exception
            ' Any failure, such as a missing folder or denied access, returns False.
            Return False
        End Try
    End Function

    Private Function ReadProfile(ByVal sFile As String) As String()
        Try
            ' A missing file or empty name gives no lines, which a read treats as every key
            ' missing.
            If String.IsNullOrEmpty(sFile) OrElse Not Global.System.IO.File.Exists(sFile) Then Return New String() {}
            Dim s As String = Global.System.IO.File.ReadAllText(sFile, Encoding.Default)
            ' Only one trailing line break is dropped, so a file ending a CR LF b CR LF splits
            ' into a and b with no empty last line.
            If s.EndsWith(vbLf) Then s = s.Substring(0, s.Length - 1)
            If s.EndsWith(vbCr) Then s = s.Substring(0, s.Length - 1)
            If s.Length = 0 Then Return New String() {}
            ' CR LF and a lone LF both end a line; a lone CR doesn't.
            Return s.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
        Catch ex As Exception
            ' A file that can't be read is treated as having no lines.
            Return New String() {}
        End Try
    End Function

    Private Function IsSectionLine(ByVal sLine As String) As Boolean
        Dim s As String = sLine.Trim
        ' Any trimmed line starting with [ and holding a ] anywhere counts as a header, so [A] ;
        ' note is one.
        Return s.StartsWith("[") AndAlso s.Contains("]")
    End Function

    Private Function FindProfileSection(ByVal asLines() As String, ByVal sSection As String) As Integer
        For i As Integer = 0 To asLines.Length - 1
            If IsSectionLine(asLines(i)) Then
                Dim s As String = asLines(i).Trim
                ' The name between [ and the first ] is trimmed and compared without case. The
                ' first matching header wins, so a later duplicate section is never found.
                If String.Compare(s.Substring(1, s.IndexOf("]"c) - 1).Trim, sSection.Trim, True) = 0 Then Return i
            End If
        Next
        Return -1
    End Function

    Private Function FindProfileKey(ByVal asLines() As String, ByVal sSection As String, ByVal sKey As String) As Integer
        If sSection Is Nothing OrElse sKey Is Nothing Then Return -1
        Dim iSection As Integer = FindProfileSection(asLines, sSection)
        If iSection < 0 Then Return -1
        For i As Integer = iSection + 1 To asLines.Length - 1
            ' The key is searched only up to the next section header.
            If IsSectionLine(asLines(i)) Then Exit For
            Dim iEqual As Integer = asLines(i).IndexOf("="c)
            ' iEqual > 0 skips lines with no = and lines starting with one. The name left of the
            ' first = is trimmed and compared without case, and the first match wins.
            If iEqual > 0 AndAlso String.Compare(asLines(i).Substring(0, iEqual).Trim, sKey.Trim, True) = 0 Then Return i
        Next
        Return -1
    End Function
#End Region

#Region " Helpers "
    ''' <summary>
    ''' The path as this machine's file system spells it. Windows finds a file or folder whatever
    ''' the case of its name, and the program upper-cases many paths; so each part of the path that
    ''' names nothing as written takes the name of the entry in its folder that matches it without
    ''' regard to case. The parts from the first one that matches nothing on stay as given.
    ''' </summary>
    Public Function ActualPath(ByVal sPath As String) As String
        ' An empty path, or one that already names something, is returned unchanged.
        If String.IsNullOrEmpty(sPath) OrElse Global.System.IO.File.Exists(sPath) OrElse Directory.Exists(sPath) Then Return sPath
        Dim sResult As String = ""
        Dim iStart As Integer = 0
        Dim fFound As Boolean = True
        Do
            ' Parts are split at either separator, and each separator is copied back as written.
            Dim iEnd As Integer = sPath.IndexOfAny(New Char() {"\"c, "/"c}, iStart)
            If iEnd < 0 Then iEnd = sPath.Length
            Dim sPart As String = sPath.Substring(iStart, iEnd - iStart)
            ' The first part, such as a drive or the empty part before a leading slash, is never
            ' looked up. Empty parts from doubled separators pass through as given.
            If fFound AndAlso sResult.Length > 0 AndAlso sPart.Length > 0 AndAlso _
                    Not Global.System.IO.File.Exists(sResult & sPart) AndAlso Not Directory.Exists(sResult & sPart) Then
                fFound = False
                ' For example, /HOME/USER/a.INI with an existing /home/user/a.ini: HOME isn't
                ' found under /, so the listing of / supplies home, and so on for each later part.
                If Directory.Exists(sResult) Then
                    For Each sEntry As String In Directory.GetFileSystemEntries(sResult)
                        ' The first entry that matches without case wins, in the order
                        ' GetFileSystemEntries lists them.
                        If String.Compare(Path.GetFileName(sEntry), sPart, True) = 0 Then
                            sPart = Path.GetFileName(sEntry)
                            fFound = True
                            Exit For
                        End If
                    Next
                End If
            End If
            sResult &= sPart
            If iEnd < sPath.Length Then sResult &= sPath(iEnd)
            iStart = iEnd + 1
        Loop While iStart <= sPath.Length
        Return sResult
    End Function

    Private Function ToPtr(ByVal o As Object) As IntPtr
        If o Is Nothing Then Return IntPtr.Zero
        If TypeOf o Is IntPtr Then Return CType(o, IntPtr)
        ' Booleans are mapped explicitly because CLng(True) is -1 in Visual Basic, and a message
        ' expects 1.
        If TypeOf o Is Boolean Then Return New IntPtr(If(CBool(o), 1, 0))
        Return New IntPtr(CLng(o))
    End Function

    Private Function ToInt(ByVal o As Object) As Integer
        ' Goes through ToPtr, so it accepts the same argument types; &H10 gives 16.
        Return CInt(ToPtr(o).ToInt64 And &HFFFFFFFFL)
    End Function

    Private Function FindControl(ByVal hWnd As Object) As Control
        Dim h As IntPtr = ToPtr(hWnd)
        If h = IntPtr.Zero Then Return Nothing
        Try
            ' A handle that belongs to no control of this process gives Nothing, which the callers
            ' answer with 0 or False.
            Return Control.FromHandle(h)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Hands the message to the control's WndProc, as Windows does for a window of this process.
    ''' </summary>
    Private Function Deliver(ByVal ctl As Control, ByVal iMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
        If ctl Is Nothing OrElse ctl.IsDisposed Then Return 0
        Dim m As Global.System.Windows.Forms.Message = Global.System.Windows.Forms.Message.Create(ctl.Handle, iMsg, wParam, lParam)
        ' GetMethod on the runtime type, with NonPublic included, finds the protected WndProc
        ' override of the most derived class, so a form's own handler runs.
        Dim wndProc As MethodInfo = ctl.GetType.GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim args() As Object = {m}
        wndProc.Invoke(ctl, args)
        ' Message is a structure passed ByRef, so Invoke writes the updated copy back into args.
        ' Result has to be read from args(0), not from m.
        Return CType(args(0), Global.System.Windows.Forms.Message).Result.ToInt32
    End Function

    Private Function IsWholeWord(ByVal sText As String, ByVal iStart As Integer, ByVal iLength As Integer) As Boolean
        ' Only letters and digits join a word, so cat is a whole word in cat. and in (cat), but
        ' not in cats; underscore and punctuation count as boundaries.
        Dim fBefore As Boolean = iStart = 0 OrElse Not Char.IsLetterOrDigit(sText(iStart - 1))
        Dim fAfter As Boolean = iStart + iLength >= sText.Length OrElse Not Char.IsLetterOrDigit(sText(iStart + iLength))
        Return fBefore AndAlso fAfter
    End Function
#End Region

End Module
