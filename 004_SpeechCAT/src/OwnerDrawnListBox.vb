''' <summary>
''' List control with a vertical scroll bar, an ArrayList of items and an off-screen bitmap; it
''' paints nothing itself and exposes OffScreen and VScrollBar to derived classes.
''' </summary>
Public Class OwnerDrawnListBox
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Pixel width reserved on the right for the scroll bar.
    ''' </summary>
    Private Const SCROLL_WIDTH As Integer = 20

    ''' <summary>
    ''' Starts at -1 and must be set to a positive row height before resize or mouse handling, since
    ''' both divide by it.
    ''' </summary>
    Private itemH As Integer = -1
    ''' <summary>
    ''' -1 means nothing is selected.
    ''' </summary>
    Private selIndex As Integer = -1
    Private offScreenBitmap As System.Drawing.Bitmap
    ''' <summary>
    ''' Its Value is the index of the top visible row; every change repaints through
    ''' ScrollValueChanged.
    ''' </summary>
    Private vs As System.Windows.Forms.VScrollBar
    Private itemsAList As System.Collections.ArrayList

    Public Sub New()
        MyBase.New()

        Try
            ' Create elements and set their properties
            vs = New System.Windows.Forms.VScrollBar
            ' Parenting it to the control makes the scroll bar a child control; it stays hidden
            ' until OnResize finds more items than fit.
            vs.Parent = Me
            vs.Visible = False
            vs.SmallChange = 1
            AddHandler vs.ValueChanged, AddressOf ScrollValueChanged
            itemsAList = New System.Collections.ArrayList
        Catch e As Exception
            If gLogger IsNot Nothing Then
                gLogger.WriteException(e, "OwnerDrawnListBox", "New")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the live list; adding or removing items does not update the scroll range until the
    ''' next resize.
    ''' </summary>
    Public ReadOnly Property Items() As System.Collections.ArrayList
        Get
            Return itemsAList
        End Get
    End Property

    Protected ReadOnly Property OffScreen() As System.Drawing.Bitmap
        Get
            Return offScreenBitmap
        End Get
    End Property

    Protected ReadOnly Property VScrollBar() As System.Windows.Forms.VScrollBar
        Get
            Return vs
        End Get
    End Property

    Friend Event SelectedIndexChanged As EventHandler
    Protected Overridable Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        Try
            RaiseEvent SelectedIndexChanged(Me, e)
        Catch ex As Exception
            If gLogger IsNot Nothing Then
                gLogger.WriteException(ex, "OwnerDrawnListBox", "OnSelectedIndexChanged")
            End If
        End Try
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' The clicked row is the top row plus whole rows down from the top; with Value 10,
            ' ItemHeight 16 and Y 40 it is 10+2=12, and clicks below the last item give an index
            ' past the end.
            SelectedIndex = CInt(vs.Value + Math.Floor(CDbl(e.Y) / CDbl(ItemHeight)))
            Invalidate()
        Catch ex As Exception
            If gLogger IsNot Nothing Then
                gLogger.WriteException(ex, "OwnerDrawnListBox", "OnMouseDown")
            End If
        End Try
    End Sub


    Public Property SelectedIndex() As Integer
        Get
            Return selIndex
        End Get
        Set(ByVal Value As Integer)
            selIndex = Value
            ' Raises the event on every assignment, even when the index does not change, with
            ' Nothing as the event arguments.
            RaiseEvent SelectedIndexChanged(Me, Nothing)
        End Set
    End Property

    Protected Sub ScrollValueChanged(ByVal o As Object, ByVal e As System.EventArgs)
        Invalidate()
    End Sub

    Public Overridable Property ItemHeight() As Integer
        Get
            Return itemH
        End Get
        Set(ByVal Value As Integer)
            itemH = Value
        End Set
    End Property

    ''' <summary>
    ''' Clamps index into the item range, then scrolls only if needed: up so the index becomes the
    ''' top row, or down so it becomes the bottom row; for Value 0, DrawCount 5 and index 7, Value
    ''' becomes 3.
    ''' </summary>
    Public Sub EnsureVisible(ByVal index As Integer)
        Try
            If Items.Count > 0 Then
                If index < 0 Then index = 0
                If index >= Items.Count Then index = Items.Count - 1
            End If
            If index < vs.Value Then
                vs.Value = index
                Refresh()
            ElseIf index >= vs.Value + DrawCount Then
                vs.Value = index - DrawCount + 1
                Refresh()
            End If
        Catch e As Exception
            If gLogger IsNot Nothing Then
                gLogger.WriteException(e, "OwnerDrawnListBox", "EnsureVisible")
            End If
        End Try

    End Sub

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        ' Set the focus
        Me.Focus()
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.Down
                    ' vs.Maximum is the last item index, so Down stops at the final item;
                    ' EnsureVisible on the next index keeps one row below the selection in view.
                    If SelectedIndex < vs.Maximum Then
                        SelectedIndex = SelectedIndex + 1
                        EnsureVisible(SelectedIndex + 1)
                        Refresh()
                    End If
                Case Keys.Up
                    If SelectedIndex > vs.Minimum Then
                        SelectedIndex = SelectedIndex - 1
                        EnsureVisible(SelectedIndex - 1)
                        Refresh()
                    End If
                Case Keys.PageDown

                    ' Pages by the number of visible rows and clamps to the last item.
                    SelectedIndex = Math.Min(vs.Maximum, SelectedIndex + DrawCount)
                    EnsureVisible(SelectedIndex)
                    Refresh()

                Case Keys.PageUp

                    SelectedIndex = Math.Max(vs.Minimum, SelectedIndex - DrawCount)
                    EnsureVisible(SelectedIndex)
                    Refresh()

                Case Keys.Home

                    SelectedIndex = 0
                    EnsureVisible(SelectedIndex)
                    Refresh()

                Case Keys.End

                    ' With an empty list this sets the selection to -1.
                    SelectedIndex = itemsAList.Count - 1
                    EnsureVisible(SelectedIndex)
                    Refresh()
            End Select
            ' Do the base class handling
            MyBase.OnKeyUp(e)
        Catch ex As Exception
            If gLogger IsNot Nothing Then
                gLogger.WriteException(ex, "OwnerDrawnListBox", "OnKeyDown")
            End If
        End Try
    End Sub

    ' Get number of lines that can be drawn
    Protected ReadOnly Property DrawCount() As Integer
        Get
            ' Rows visible at the current scroll position; near the end fewer remain, e.g. Maximum
            ' 19, LargeChange 8 and Value 15 give 19-15+1=5.
            If vs.Value + vs.LargeChange > vs.Maximum Then
                Return vs.Maximum - vs.Value + 1
            Else
                Return vs.LargeChange
            End If
        End Get
    End Property

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        Try
            ' Get number of lines that can be drawn
            Dim lc As Integer = CInt(CDbl(ClientSize.Height) / CDbl(ItemHeight))

            ' Check to see if vertical scrollbar is needed
            vs.Bounds = New Rectangle(ClientSize.Width - SCROLL_WIDTH, 0, SCROLL_WIDTH, ClientSize.Height)

            ' When items overflow, the bitmap is narrowed by the scroll bar width; otherwise
            ' LargeChange equals the item count, so DrawCount covers every item.
            Dim oldBitmap As System.Drawing.Bitmap = offScreenBitmap
            If itemsAList.Count > lc Then
                vs.Visible = True
                vs.LargeChange = lc
                offScreenBitmap = New System.Drawing.Bitmap(ClientSize.Width - SCROLL_WIDTH - 1, ClientSize.Height - 2)
            Else
                vs.Visible = False
                vs.LargeChange = itemsAList.Count
                offScreenBitmap = New System.Drawing.Bitmap(ClientSize.Width - 1, ClientSize.Height - 2)
            End If
            If oldBitmap IsNot Nothing AndAlso oldBitmap IsNot offScreenBitmap Then
                oldBitmap.Dispose()
            End If

            ' An empty list gives Maximum -1; Minimum is set to 0 only when there is at least one
            ' item.
            vs.Maximum = itemsAList.Count - 1

            If vs.Maximum > -1 Then
                vs.Minimum = 0
            End If
        Catch ex As Exception
            If gLogger IsNot Nothing Then
                gLogger.WriteException(ex, "OwnerDrawnListBox", "OnResize")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing for no selection or an index outside the list, such as one set by a click
    ''' below the last row.
    ''' </summary>
    Public ReadOnly Property SelectedItem() As Object
        Get
            Try
                'Check for valid Index values
                If SelectedIndex >= 0 AndAlso SelectedIndex < Items.Count Then
                    'Get the selected item from the arraylist
                    Return Items.Item(SelectedIndex)
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                If gLogger IsNot Nothing Then
                    gLogger.WriteException(ex, "OwnerDrawnListBox", "SelectedItem")
                End If
            End Try
            Return Nothing
        End Get
    End Property
End Class
