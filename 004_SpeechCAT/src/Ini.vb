Imports System.IO

''' <summary>
''' Every read and write goes through the shared gMemory object. Before each call, the File, Section
''' and Key held by this instance are copied into gMemory. An instance therefore acts as a saved
''' address, and one helper object can be reused for many keys by changing Key between calls.
''' </summary>
Public NotInheritable Class Ini

    ''' <summary>
    ''' Yes/no values are stored as these two strings.
    ''' </summary>
    Private Const mksTrue As String = "1"
    Private Const mksFalse As String = "0"

    Private msFile As String = Nothing
    Private msSection As String = Nothing
    Private msDefault As String = Nothing
    Private msKey As String = Nothing

    Public Sub New(Optional ByVal sFile As String = "", Optional ByVal sSection As String = "", Optional ByVal sKey As String = "")
        msFile = sFile
        msSection = sSection
        msKey = sKey
    End Sub

    ''' <summary>
    ''' If fDelimited is set, pipes around the stored text are removed. For example, "|a b|" gives
    ''' Mid("|a b|", 2, 3) = "a b". This pairs with the fDelimited path in SetValue.
    ''' </summary>
    Public Sub GetValue(ByRef sValue As String, Optional ByVal sDefault As String = "", Optional ByVal fDelimited As Boolean = False)
        Try
            sValue = GetStringValue(sDefault)
            If fDelimited Then
                ' gMemory.DefaultValue was just set to sDefault by GetStringValue. When the key
                ' was absent and the default came back, the default is returned unstripped.
                If Not sValue = gMemory.DefaultValue Then
                    If Left(sValue, 1) = "|" Then
                        If Right(sValue, 1) = "|" Then
                            sValue = Mid(sValue, 2, sValue.Length - 2)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Ini", "GetValueS")
        End Try
    End Sub

    Public Sub SetValue(ByVal sValue As String, Optional ByVal fDelimited As Boolean = False)
        Try
            If fDelimited Then
                ' Wrapping the value in pipes keeps leading or trailing spaces intact. GetValue
                ' strips the pipes again when fDelimited is set.
                sValue = "|" & sValue & "|"
            End If
            SetStringValue(sValue)
        Catch ex As Exception
            gLogger.WriteException(ex, "Ini", "SetValueS")
        End Try
    End Sub

    Public Sub GetValue(ByRef fValue As Boolean, Optional ByVal fDefault As Boolean = False)
        ' Only the exact text "0" reads as False. Any other stored text, including "yes" or an
        ' empty string, reads as True.
        fValue = GetStringValue(IIf(fDefault, mksTrue, mksFalse)) <> mksFalse
    End Sub

    Public Sub SetValue(ByVal fValue As Boolean)
        SetStringValue(IIf(fValue, mksTrue, mksFalse))
    End Sub

    Public Sub GetValue(ByRef iValue As Integer, Optional ByVal iDefault As Integer = 0)
        Try
            ' The string is converted implicitly to Integer. Non-numeric text such as "abc"
            ' throws, and the catch logs the key and falls back to iDefault.
            iValue = GetStringValue(iDefault.ToString())
        Catch ex As Exception
            gLogger.WriteException(ex, "Ini", "GetValue, " & msKey)
            iValue = iDefault
        End Try
    End Sub

    Public Sub SetValue(ByVal iValue As Integer)
        SetStringValue(iValue.ToString)
    End Sub

    Public Sub GetValue(ByRef dValue As Double, Optional ByVal dDefault As Double = 0.0)
        Try
            ' Both the default and SetValue use Double.ToString, so stored numbers follow the
            ' current culture's format. Text that does not convert throws and falls back to
            ' dDefault.
            dValue = GetStringValue(dDefault.ToString())
        Catch ex As Exception
            gLogger.WriteException(ex, "Ini", "GetValue, " & msKey)
            dValue = dDefault
        End Try
    End Sub

    Public Sub SetValue(ByVal dValue As Double)
        SetStringValue(dValue.ToString)
    End Sub

    Public Property File() As String
        Get
            Return msFile
        End Get
        Set(ByVal Value As String)
            msFile = Value
        End Set
    End Property

    Public Property Section() As String
        Get
            Return msSection
        End Get
        Set(ByVal Value As String)
            msSection = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return msKey
        End Get
        Set(ByVal Value As String)
            msKey = Value
        End Set
    End Property

#Region " Private Helper Functions "

    Private Function GetStringValue(ByVal sDefaultValue As String) As String
        Try
            ' gMemory is shared, so all four fields must be assigned on every call. Otherwise
            ' values left by another Ini instance would be used.
            gMemory.File = msFile
            gMemory.Section = msSection
            gMemory.Key = msKey
            gMemory.DefaultValue = sDefaultValue
            Return gMemory.GetStringValue()
        Catch ex As Exception
            gLogger.WriteException(ex, "Ini", "GetStringValue")
            ' If the lookup fails, the default is returned, so a caller always gets a usable
            ' value.
            Return sDefaultValue
        End Try
    End Function

    ''' <summary>
    ''' There is no error handling here. Failures reach the caller, and only the string SetValue
    ''' catches them.
    ''' </summary>
    Private Sub SetStringValue(ByVal sValue As String)
        gMemory.File = msFile
        gMemory.Section = msSection
        gMemory.Key = msKey
        gMemory.SetStringValue(sValue)
    End Sub
#End Region

    '------------------------------------------------------------------------------
    '   Ini : FileClass
    'Method : DeleteSection(ByVal sFile As String, ByVal sSection As String) As Boolean
    '------------------------------------------------------------------------------
    Public Shared Function DeleteSection(ByVal sFile As String, ByVal sSection As String) As Boolean
        Dim sTempFile As String = Nothing
        Try
            ' The filtered copy is built in a new uniquely named file under the product temp
            ' folder. The original is replaced only after the copy is complete.
            sTempFile = Utils.UniqueNewFileName(gProduct.PathTemp(), "job", Nothing, "", "", "")
            Dim sRead As String = Utils.TextFileToString(sFile)
            ' An empty or unreadable file is reported as "nothing deleted".
            If sRead Is Nothing OrElse sRead.Length = 0 Then
                Return False
            End If
            Dim sLine() As String = Split(sRead, vbCrLf)
            If sLine Is Nothing OrElse sLine.GetLength(0) = 0 Then
                Return False
            End If
            Dim fFound As Boolean
            Dim fInSection As Boolean
            Dim oWriter As StreamWriter
            oWriter = New StreamWriter(sTempFile)
            ' This is a two-state scan. Lines outside the target are copied. The exact,
            ' case-sensitive header match starts skipping. While skipping, the first line
            ' beginning with "[" ends the section and is copied. For example, [A], x=1, [B], y=2
            ' with sSection "A" leaves [B], y=2.
            For i As Integer = 0 To sLine.GetUpperBound(0)
                If Not fInSection Then
                    If sLine(i) = "[" & sSection & "]" Then
                        fInSection = True
                        fFound = True
                    Else
                        'just write the line to the temp file unaltered
                        oWriter.WriteLine(sLine(i))
                    End If
                Else
                    If Left(sLine(i), 1) = "[" Then
                        fInSection = False
                        'just write the line to the temp file unaltered
                        oWriter.WriteLine(sLine(i))
                    End If
                End If
            Next
            ' The writer must be closed before the copy so the temp file holds all written lines.
            oWriter.Close()
            ' If the header never matched, the original file is left untouched and False is
            ' returned.
            If fFound Then
                'copy the temp file back to the original file
                Utils.SafeCopyFile(sTempFile, sFile, True)
                Return True
            End If
        Catch ex As Exception
            gLogger.WriteException(ex, "Ini", "DeleteSection")
        Finally
            Utils.SafeDelete(sTempFile)
        End Try
        Return False
    End Function
End Class
