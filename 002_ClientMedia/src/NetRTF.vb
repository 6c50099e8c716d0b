Imports System.Windows.Forms

''' <summary>
''' Adapts a Windows Forms RichTextBox to the Rtf base class: each override forwards selection,
''' length and refresh requests to the wrapped control, and the extra properties expose its
''' appearance and text.
''' </summary>
Public Class NetRTF
   Inherits Rtf

   Private mTxt As RichTextBox

   Public Sub New(ByVal txt As RichTextBox)
      ' The base constructor receives the control's window handle as an integer, and reading
      ' Handle forces the control's window to be created if it does not yet exist.
      MyBase.New(txt.Handle.ToInt32)
      mTxt = txt
   End Sub

   Public Overrides ReadOnly Property TextLength() As Integer
      Get
         Return mTxt.TextLength
      End Get
   End Property

   Public Property BackColor() As System.Drawing.Color
      Get
         Return mTxt.BackColor
      End Get
      Set(ByVal Value As System.Drawing.Color)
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

   Public Property Font() As System.Drawing.Font
      Get
         Return mTxt.Font
      End Get
      Set(ByVal Value As System.Drawing.Font)
         mTxt.Font = Value
      End Set
   End Property

   Public Property ForeColor() As System.Drawing.Color
      Get
         Return mTxt.ForeColor
      End Get
      Set(ByVal Value As System.Drawing.Color)
         mTxt.ForeColor = Value
      End Set
   End Property

   Public Property Visible() As Boolean
      Get
         Return mTxt.Visible
      End Get
      Set(ByVal Value As Boolean)
         mTxt.Visible = Value
      End Set
   End Property

   Public Property SelectedText() As String
      Get
         Return mTxt.SelectedText
      End Get
      Set(ByVal Value As String)
         mTxt.SelectedText = Value
      End Set
   End Property

   Public Property SelectionStart() As Integer
      Get
         Return mTxt.SelectionStart
      End Get
      Set(ByVal Value As Integer)
         mTxt.SelectionStart = Value
      End Set
   End Property

   ''' <summary>
   ''' Builds the style by OR-ing flags onto Regular, so bold plus underline gives Bold Or
   ''' Underline; the size is taken in points. Any failure, such as an unknown size, is logged and
   ''' leaves the previous font in place.
   ''' </summary>
   Public Sub SetFont(ByVal sName As String, ByVal siSize As Short, ByVal fBold As Boolean, ByVal fItalic As Boolean, ByVal fUnderline As Boolean)
	   Try

		   Dim fntMain As System.Drawing.Font
		   Dim enuStyle As System.Drawing.FontStyle

		   enuStyle = System.Drawing.FontStyle.Regular
		   If fBold Then
               enuStyle = enuStyle Or System.Drawing.FontStyle.Bold
		   End If
		   If fItalic Then
               enuStyle = enuStyle Or System.Drawing.FontStyle.Italic
		   End If
		   If fUnderline Then
               enuStyle = enuStyle Or System.Drawing.FontStyle.Underline
		   End If

		   fntMain = New System.Drawing.Font(sName, siSize, enuStyle, System.Drawing.GraphicsUnit.Point)
		   mTxt.Font = fntMain

	   Catch ex As Exception

		   gLogger.WriteException(ex, "NetRTF", "SetFont")

	   End Try

   End Sub

   ''' <summary>
   ''' Document width maps to RightMargin, the pixel position at which the control wraps lines.
   ''' </summary>
   Public Property DocumentWidth() As Integer
      Get
         Return mTxt.RightMargin
      End Get
      Set(ByVal Value As Integer)
         mTxt.RightMargin = Value
      End Set
   End Property

   ''' <summary>
   ''' Returns False without touching the control when the path is Nothing, empty or missing, and
   ''' logs the name it was given. Load errors, such as a file that is not valid RTF, are also
   ''' logged and return False.
   ''' </summary>
   Public Function LoadFile(ByVal sRichTextFile As String) As Boolean
	   Try

		   If sRichTextFile Is Nothing OrElse sRichTextFile.Length = 0 OrElse Not System.IO.File.Exists(sRichTextFile) Then

			   If sRichTextFile Is Nothing Then
				   gLogger.Write("ERROR: Load File called with bad file name.")
			   Else
				   gLogger.Write("ERROR: Load File called with bad file name: " & sRichTextFile)
			   End If

			   Return False
		   End If

		   'rich text
		   mTxt.LoadFile(sRichTextFile, _
		   RichTextBoxStreamType.RichText)

		   Return True

	   Catch ex As Exception

		   gLogger.WriteException(ex, "NetRTF", "LoadFile, File Name is: " & sRichTextFile)
		   Return False

	   End Try

   End Function

   ''' <summary>
   ''' Makes the same checks as LoadFile but loads the file as plain text, so any RTF markup in it
   ''' is shown literally.
   ''' </summary>
   Public Function LoadTextFile(ByVal sTextFile As String) As Boolean

	   Try

		   If sTextFile Is Nothing OrElse sTextFile.Length = 0 OrElse Not System.IO.File.Exists(sTextFile) Then

			   If sTextFile Is Nothing Then
				   gLogger.Write("ERROR: Load Text File called with bad file name.")
			   Else
				   gLogger.Write("ERROR: Load Text File called with bad file name: " & sTextFile)
			   End If

			   Return False
		   End If

		   'plain text
		   mTxt.LoadFile(sTextFile, RichTextBoxStreamType.PlainText)

		   Return True

	   Catch ex As Exception

		   gLogger.WriteException(ex, "NetRTF", "LoadTextFile, File Name is: " & sTextFile)

		   Return False

	   End Try

   End Function

   ''' <summary>
   ''' Any index past the last line returns an empty string. With an empty box, Lines has upper
   ''' bound -1, so even index 0 returns an empty string.
   ''' </summary>
   Default Public ReadOnly Property Lines(ByVal iIndex As Integer) As String
      Get
         If mTxt.Lines.GetUpperBound(0) >= iIndex Then
            Return mTxt.Lines(iIndex)

         Else
            Return ""
         End If
      End Get
   End Property

End Class
