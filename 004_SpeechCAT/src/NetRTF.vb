Option Strict On
Option Explicit On 

Imports System.Drawing
Imports System.Runtime.InteropServices

''' <summary>
''' Adapts a Windows Forms RichTextBox to the Rtf base, which receives the control's window handle
''' as an integer; the members below read and write the wrapped control directly rather than going
''' through that handle.
''' </summary>
Public Class NetRTF
    Inherits Rtf

    Private mTxt As System.Windows.Forms.RichTextBox

    Public Sub New(ByVal txt As RichTextBox)
        MyBase.New(txt.Handle.ToInt32)
        mTxt = txt
    End Sub


    Public Overrides ReadOnly Property TextLength() As Integer
        Get
            Return mTxt.TextLength
        End Get
    End Property


    ''' <summary>
    ''' The colour, font, visibility and selection properties pass values straight through to the
    ''' wrapped control with no checks of their own.
    ''' </summary>
    Public Overloads Property BackColor() As System.Drawing.Color
        Get
            Return mTxt.BackColor
        End Get
        Set(ByVal Value As Color)
            mTxt.BackColor = Value
        End Set
    End Property

    Public Overrides Sub GetSelectionStartAndLength(ByRef iStart As Integer, ByRef iLength As Integer)
        iStart = mTxt.SelectionStart
        iLength = mTxt.SelectionLength
    End Sub

    Public Overrides Sub Refresh()
        mTxt.Refresh()
    End Sub

    Public Overrides Sub SelectText(ByVal iStart As Integer, ByVal iLength As Integer)
        mTxt.SelectionStart = iStart
        mTxt.SelectionLength = iLength
    End Sub

    Public Overloads Property Font() As System.Drawing.Font
        Get
            Return mTxt.Font
        End Get
        Set(ByVal Value As Font)
            mTxt.Font = Value
        End Set
    End Property

    Public Overloads Property ForeColor() As System.Drawing.Color
        Get
            Return mTxt.ForeColor
        End Get
        Set(ByVal Value As Color)
            mTxt.ForeColor = Value
        End Set
    End Property

    Public Overloads Property Visible() As Boolean
        Get
            Return mTxt.Visible
        End Get
        Set(ByVal Value As Boolean)
            mTxt.Visible = Value
        End Set
    End Property

    Public Overloads Property SelectedText() As String
        Get
            Return mTxt.SelectedText
        End Get
        Set(ByVal Value As String)
            mTxt.SelectedText = Value
        End Set
    End Property

    Public Overloads Property SelectionStart() As Integer
        Get
            Return mTxt.SelectionStart
        End Get
        Set(ByVal Value As Integer)
            mTxt.SelectionStart = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the style by OR-ing flags onto Regular, so bold plus underline gives Bold Or
    ''' Underline, and takes the size in points; on any failure, such as a size of zero or less, the
    ''' error is logged and the existing font stays.
    ''' </summary>
    Public Sub SetFont(ByVal sName As String, ByVal siSize As Short, ByVal fBold As Boolean, _
        ByVal fItalic As Boolean, ByVal fUnderline As Boolean)
        Try
            Dim mComboStyle As FontStyle = FontStyle.Regular
            If fBold Then
                mComboStyle = mComboStyle Or FontStyle.Bold
            End If
            If fItalic Then
                mComboStyle = mComboStyle Or FontStyle.Italic
            End If
            If fUnderline Then
                mComboStyle = mComboStyle Or FontStyle.Underline
            End If
            mTxt.Font = New Font(sName, CSng(siSize), _
               mComboStyle, GraphicsUnit.Point)
        Catch ex As System.Exception
            gLogger.WriteException(ex, "NetRTF", "SetFont")
        End Try
    End Sub

    ''' <summary>
    ''' Document width is the control's RightMargin, in pixels; zero lets text wrap at the control's
    ''' own edge.
    ''' </summary>
    Public Overloads Property DocumentWidth() As Integer
        Get
            Return mTxt.RightMargin
        End Get
        Set(ByVal Value As Integer)
            mTxt.RightMargin = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns False without touching the control when the name is null, empty or not an existing
    ''' file, logging which case applied; a failed load is logged and also returns False, so callers
    ''' only ever see the Boolean.
    ''' </summary>
    Public Overloads Function LoadFile(ByVal sRichTextFile As String) As Boolean
        Try
            If (sRichTextFile Is Nothing) OrElse _
                (sRichTextFile.Length = 0) OrElse _
                (Not IO.File.Exists(sRichTextFile)) Then
                If sRichTextFile Is Nothing Then
                    gLogger.Write("ERROR: Load File called with bad file name.")
                Else
                    gLogger.Write("ERROR: Load File called with bad file name: " & _
                        sRichTextFile)
                End If
                Return False
            End If
            mTxt.LoadFile(sRichTextFile, RichTextBoxStreamType.RichText)
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "NetRTF", _
                "LoadFile, File Name is: " & sRichTextFile)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same checks and results as LoadFile, but reads the file as plain text, so any rich text
    ''' markup in it appears literally.
    ''' </summary>
    Public Overloads Function LoadTextFile(ByVal sTextFile As String) As Boolean
        Try
            If (sTextFile Is Nothing) OrElse _
                (sTextFile.Length = 0) OrElse _
                (Not IO.File.Exists(sTextFile)) Then
                If sTextFile Is Nothing Then
                    gLogger.Write("ERROR: Load Text File called with bad file name.")
                Else
                    gLogger.Write("ERROR: Load Text File called with bad file name: " & _
                            sTextFile)
                End If
                Return False
            End If
            mTxt.LoadFile(sTextFile, RichTextBoxStreamType.PlainText)
            Return True
        Catch ex As Exception
            gLogger.WriteException(ex, "NetRTF", _
                "LoadTextFile, File Name is: " & sTextFile)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Default property, so obj(i) returns line i; an index past the last line returns an empty
    ''' string, e.g. with three lines, index 3 gives "".
    ''' </summary>
    Default Public Overloads ReadOnly Property Lines(ByVal iIndex As Integer) As String
        Get
            If mTxt.Lines.GetUpperBound(0) >= iIndex Then
                Return mTxt.Lines(iIndex)
            Else
                Return ""
            End If
        End Get
    End Property

End Class
