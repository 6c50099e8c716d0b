''' <summary>
''' Adds a third INI-backed text to a counted pair.
''' </summary>
Public Class FileCountedTextTripple : Inherits FileCountedTextPair
    Private msTextKey As String
    Public Sub New(ByVal iCount As Integer, ByVal sFile As String, ByVal sTextType As String, ByVal sTextKeyBase As String, ByVal sTextKeyBase2 As String)
        MyBase.New(iCount, sFile, sTextType, sTextKeyBase)
        ' Entries are numbered from zero, e.g. iCount 3 with sTextKeyBase2 "Note" gives key
        ' "Note2".
        msTextKey = sTextKeyBase2 & (iCount - 1).ToString
    End Sub
    Public Property Text3() As String
        Get
            Dim sText As String = ""
            ' mIni is inherited and its Key is shared with the other texts, so it is set before
            ' every read or write.
            mIni.Key = msTextKey
            mIni.GetValue(sText, "", False)
            Return sText
        End Get
        Set(ByVal sText As String)
            mIni.Key = msTextKey
            mIni.SetValue(sText, False)
        End Set
    End Property
End Class
