' Describes one support file as a TitledFile that also carries a type and description fixed at
' construction. It reports the file's folder and whether the file exists. PathOnly returns "" and
' Exists returns "False" when the lookup throws.
Option Strict On
Option Explicit On 
Imports System.IO

Public Class SupportFile
    Inherits TitledFile

#Region "Member Variables"
    Private msType As String
    Private msDescription As String
    Private miSize As Integer
#End Region

#Region "Constructors"
    Public Sub New(ByVal sFile As String, ByVal sType As String, ByVal sDescription As String)
        MyBase.New(sFile, False)
        msType = sType
        msDescription = sDescription
    End Sub
#End Region

#Region "Properties"
#Region "Directory"
    Public ReadOnly Property PathOnly() As String
        Get
            Try
                ' Empty string when File cannot be parsed as a path.
                PathOnly = Path.GetDirectoryName(File)
            Catch ex As Exception
                PathOnly = ""
            End Try
        End Get
    End Property
#End Region

#Region "Type"
    Public ReadOnly Property Type() As String
        Get
            Type = msType
        End Get
    End Property
#End Region

#Region "Description"
    Public ReadOnly Property Description() As String
        Get
            Description = msDescription
        End Get
    End Property
#End Region

#Region "Exists"
    Public ReadOnly Property Exists() As String
        Get
            Try
                ' Returns the Boolean converted to text, "True" or "False", so callers get a
                ' string rather than a Boolean.
                Exists = CStr(System.IO.File.Exists(File))
            Catch ex As Exception
                Exists = CStr(False)
            End Try
        End Get
    End Property
#End Region
#End Region

End Class
