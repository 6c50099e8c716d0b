''' <summary>
''' One brief form: a short form that expands to plain text, or to the contents of a rich text
''' file. Each is kept in the "Brief Forms" section of the application INI under its index, with
''' one key a field ("ShortForm3", "LongFormText3", ...); BriefForms keeps the count. Ordering
''' compares the short form alone, and a plain string is accepted as well, so that BriefForms can
''' sort its array and search it by short form.
''' </summary>
Public Class BriefForm
    Implements IComparable

    ''' <summary>
    ''' The values match the rows of the type combo in BriefFormBase: 0 is text, 1 a rich text
    ''' file. BriefBoth is only a choice of what BriefForms loads.
    ''' </summary>
    Public Enum BriefFormType
        BriefPlainText = 0
        BriefRichText = 1
        BriefBoth = 2
    End Enum

    Private Const msSection As String = "Brief Forms"

    Private msShortForm As String = ""
    Private msLongFormText As String = ""
    Private msLongFormRTFPath As String = ""
    Private mfPreceedingNewline As Boolean
    Private meBriefType As BriefFormType = BriefFormType.BriefPlainText

    ''' <summary>
    ''' Reads the brief form stored under iIndex. A missing entry reads as a blank short form,
    ''' which BriefForms skips.
    ''' </summary>
    Public Sub New(ByVal iIndex As Integer)
        Dim iType As Integer
        With New Ini(gProduct.FileApplicationINI, msSection, "")
            .Key = "ShortForm" & iIndex.ToString
            .GetValue(msShortForm, "", True)
            .Key = "LongFormText" & iIndex.ToString
            .GetValue(msLongFormText, "", True)
            .Key = "LongFormRTFPath" & iIndex.ToString
            .GetValue(msLongFormRTFPath, "", True)
            .Key = "PreceedingNewline" & iIndex.ToString
            .GetValue(mfPreceedingNewline, False)
            .Key = "BriefType" & iIndex.ToString
            .GetValue(iType, 0)
        End With
        meBriefType = CType(iType, BriefFormType)
    End Sub

    ''' <summary>
    ''' sTextOrPath is the expansion for plain text and the file's path for rich text. The short
    ''' form is trimmed, as a typed short form is a single token.
    ''' </summary>
    Public Sub New(ByVal sShortForm As String, ByVal eType As BriefFormType, ByVal sTextOrPath As String, ByVal fPreceedingNewline As Boolean)
        msShortForm = sShortForm.Trim
        meBriefType = eType
        If eType = BriefFormType.BriefRichText Then
            msLongFormRTFPath = sTextOrPath
        Else
            msLongFormText = sTextOrPath
        End If
        mfPreceedingNewline = fPreceedingNewline
    End Sub

    ''' <summary>
    ''' Writes this brief form under iIndex, the position BriefForms gives it.
    ''' </summary>
    Public Sub Persist(ByVal iIndex As Integer)
        With New Ini(gProduct.FileApplicationINI, msSection, "")
            .Key = "ShortForm" & iIndex.ToString
            .SetValue(msShortForm, True)
            .Key = "LongFormText" & iIndex.ToString
            .SetValue(msLongFormText, True)
            .Key = "LongFormRTFPath" & iIndex.ToString
            .SetValue(msLongFormRTFPath, True)
            .Key = "PreceedingNewline" & iIndex.ToString
            .SetValue(mfPreceedingNewline)
            .Key = "BriefType" & iIndex.ToString
            .SetValue(CInt(meBriefType))
        End With
    End Sub

    ''' <summary>
    ''' True when the lowercased text is part of the short form, the long form text or the rich
    ''' text file's path. BriefForms.FindAny passes the text already lowercased.
    ''' </summary>
    Public Function Find(ByVal sLowerText As String) As Boolean
        Return msShortForm.ToLower.Contains(sLowerText) OrElse msLongFormText.ToLower.Contains(sLowerText) _
            OrElse msLongFormRTFPath.ToLower.Contains(sLowerText)
    End Function

    Public Property ShortForm() As String
        Get
            Return msShortForm
        End Get
        Set(ByVal Value As String)
            msShortForm = Value
        End Set
    End Property

    Public Property LongFormText() As String
        Get
            Return msLongFormText
        End Get
        Set(ByVal Value As String)
            msLongFormText = Value
        End Set
    End Property

    Public Property LongFormRTFPath() As String
        Get
            Return msLongFormRTFPath
        End Get
        Set(ByVal Value As String)
            msLongFormRTFPath = Value
        End Set
    End Property

    ''' <summary>
    ''' For rich text: a new line goes in before the file's text.
    ''' </summary>
    Public Property PreceedingNewline() As Boolean
        Get
            Return mfPreceedingNewline
        End Get
        Set(ByVal Value As Boolean)
            mfPreceedingNewline = Value
        End Set
    End Property

    Public Property BriefType() As BriefFormType
        Get
            Return meBriefType
        End Get
        Set(ByVal Value As BriefFormType)
            meBriefType = Value
        End Set
    End Property

    ''' <summary>
    ''' The line BriefForms.Export writes and BriefForms.Import reads back: "short:text" for plain
    ''' text and "short~path" for rich text.
    ''' </summary>
    Public ReadOnly Property Export() As String
        Get
            If meBriefType = BriefFormType.BriefRichText Then
                Return msShortForm & "~" & msLongFormRTFPath
            Else
                Return msShortForm & ":" & msLongFormText
            End If
        End Get
    End Property

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        If TypeOf obj Is BriefForm Then
            Return msShortForm.CompareTo(CType(obj, BriefForm).ShortForm)
        ElseIf TypeOf obj Is String Then
            Return msShortForm.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a brief form or a string")
        End If
    End Function

End Class
