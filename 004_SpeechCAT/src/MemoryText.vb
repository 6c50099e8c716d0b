Option Strict On
Option Explicit On

''' <summary>
''' Small text holders that implement IComparable so that collections of them can be sorted, and so
''' that each item can also be compared against a plain String key. Every CompareTo accepts another
''' item of the same class or a String, and throws ArgumentException for anything else.
''' MemoryCountedText and MemoryText order by their text, MemoryTextPair and MemoryTextPairRW by the
''' first text, and MemoryTextPairRW2 by the second text. All ordering uses culture-sensitive
''' String.CompareTo, except that MemoryTextPairRW2 compares numerically when both texts are
''' numbers.
''' </summary>
Public Class MemoryCountedText
    Implements IComparable
    Private miCount As Integer
    Private msText As String = ""
    Public ReadOnly Property Text() As String
        Get
            Return msText
        End Get
    End Property
    ''' <summary>
    ''' The count is returned as a string, so it can be shown directly but does not sort as a
    ''' number.
    ''' </summary>
    Public ReadOnly Property Count() As String
        Get
            Return CStr(miCount)
        End Get
    End Property
    Public Sub New(ByVal iCount As Integer, ByVal sText As String)
        miCount = iCount
        msText = sText
    End Sub
    ''' <summary>
    ''' There is no lower bound, so repeated calls can take the count below zero.
    ''' </summary>
    Public Sub Decrement()
        miCount -= 1
    End Sub
    ''' <summary>
    ''' The ordering uses only the text and ignores the count, so two items with the same text
    ''' compare as 0 whatever their counts are.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is MemoryCountedText Then
            ' If the text was constructed as Nothing, this call throws NullReferenceException.
            Return msText.CompareTo(CType(obj, MemoryCountedText).Text)
        ElseIf TypeOf obj Is String Then
            Return msText.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a memory counted text or a string")
        End If
    End Function
End Class
Public Class MemoryText
    Implements IComparable
    Private msText As String = ""
    Public ReadOnly Property Text() As String
        Get
            Return msText
        End Get
    End Property
    Public Sub New(ByVal sText As String)
        msText = sText
    End Sub
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is MemoryText Then
            Return msText.CompareTo(CType(obj, MemoryText).Text)
        ElseIf TypeOf obj Is String Then
            Return msText.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a memory text or a string")
        End If
    End Function
End Class
''' <summary>
''' Text2 does not affect the ordering, so items with the same Text1 compare as equal.
''' </summary>
Public Class MemoryTextPair
    Implements IComparable
    Private msText1 As String = ""
    Private msText2 As String = ""
    Public ReadOnly Property Text1() As String
        Get
            Return msText1
        End Get
    End Property
    Public ReadOnly Property Text2() As String
        Get
            Return msText2
        End Get
    End Property
    Sub New(ByVal sText1 As String, ByVal sText2 As String)
        msText1 = sText1
        msText2 = sText2
    End Sub
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is MemoryTextPair Then
            Return msText1.CompareTo(CType(obj, MemoryTextPair).Text1)
        ElseIf TypeOf obj Is String Then
            Return msText1.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a memory text pair or a string")
        End If
    End Function
    ''' <summary>
    ''' Changing Text1 changes the sort key, so a list that is already sorted is no longer in order
    ''' until it is sorted again.
    ''' </summary>
    Public Sub SetText1(ByVal sNew As String)
        msText1 = sNew
    End Sub
    Public Sub SetText2(ByVal sNew As String)
        msText2 = sNew
    End Sub
End Class
''' <summary>
''' Orders the same way as MemoryTextPair, but both texts can be set through properties.
''' </summary>
Public Class MemoryTextPairRW
    Implements IComparable
    Private msText1 As String = ""
    Private msText2 As String = ""
    Public Property Text1() As String
        Get
            Return msText1
        End Get
        Set(ByVal value As String)
            msText1 = value
        End Set
    End Property
    Public Property Text2() As String
        Get
            Return msText2
        End Get
        Set(ByVal value As String)
            msText2 = value
        End Set
    End Property
    Sub New(ByVal sText1 As String, ByVal sText2 As String)
        msText1 = sText1
        msText2 = sText2
    End Sub
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is MemoryTextPairRW Then
            Return msText1.CompareTo(CType(obj, MemoryTextPairRW).Text1)
        ElseIf TypeOf obj Is String Then
            Return msText1.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a memory text pair or a string")
        End If
    End Function
End Class

''' <summary>
''' Orders by Text2, unlike the other pair classes, which order by Text1.
''' </summary>
Public Class MemoryTextPairRW2
    Implements IComparable
    Private msText1 As String = ""
    Private msText2 As String = ""
    Public Property Text1() As String
        Get
            Return msText1
        End Get
        Set(ByVal value As String)
            msText1 = value
        End Set
    End Property
    Public Property Text2() As String
        Get
            Return msText2
        End Get
        Set(ByVal value As String)
            msText2 = value
        End Set
    End Property
    Sub New(ByVal sText1 As String, ByVal sText2 As String)
        msText1 = sText1
        msText2 = sText2
    End Sub
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf obj Is MemoryTextPairRW2 Then
            ' For example, "10" against "9" gives 1 when compared as numbers, but the text
            ' comparison would give -1. If either side is not numeric, such as "abc" against "5",
            ' both are compared as text.
            If IsNumeric(msText2) AndAlso _
                IsNumeric(CType(obj, MemoryTextPairRW2).Text2) Then
                Return Convert.ToDouble(msText2).CompareTo(Convert.ToDouble(CType(obj, MemoryTextPairRW2).Text2))
            Else
                Return msText2.CompareTo(CType(obj, MemoryTextPairRW2).Text2)
            End If
        ElseIf TypeOf obj Is String Then
            ' A bare String key is always compared as text, even when it looks numeric.
            Return msText2.CompareTo(CStr(obj))
        Else
            Throw New ArgumentException("object is not a memory text pair or a string")
        End If
    End Function
End Class
