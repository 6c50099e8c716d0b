Imports System
Imports System.Drawing
Imports System.Web
Imports System.Web.Services
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Word

''' <summary>
''' Holds one recognised word with its text, an integer time and whether a period follows it, plus a
''' translation, a transformed flag and attributes, all exposed as plain read/write properties with
''' no validation.
''' </summary>
Public Class Word2
    Private msText As String
    Private miTime As Integer
    Private mfPeriod As Boolean
    ''' <summary>
    ''' Never set by the constructor, so it stays False until the Transformed property is assigned.
    ''' </summary>
    Private mfTransformed As Boolean
    ''' <summary>
    ''' Also left out of the constructor; Translation returns Nothing until a value is assigned.
    ''' </summary>
    Private mTranslation As Translation
    Private mAttributes As WordAttibutes

    ''' <summary>
    ''' Takes the four values that describe the word as recognised, and stores them exactly as given
    ''' with no range or null checks.
    ''' </summary>
    Public Sub New(ByVal sText As String, ByVal iTime As Integer, ByVal fPeriod As Boolean, ByVal attributes As WordAttibutes)
        msText = sText
        miTime = iTime
        mfPeriod = fPeriod
        mAttributes = attributes
    End Sub

#Region " Public Properties "
    Public Property Text() As String
        Get
            Return msText
        End Get
        Set(ByVal Value As String)
            msText = Value
        End Set
    End Property


    ''' <summary>
    ''' Any integer is accepted, including negatives; nothing here ties it to the other words or to
    ''' the recording.
    ''' </summary>
    Public Property Time() As Integer
        Get
            Return miTime
        End Get
        Set(ByVal Value As Integer)
            miTime = Value
        End Set
    End Property


    Public Property Period() As Boolean
        Get
            Return mfPeriod
        End Get
        Set(ByVal Value As Boolean)
            mfPeriod = Value
        End Set
    End Property

    Public Property Translation() As Translation
        Get
            Return mTranslation
        End Get
        Set(ByVal Value As Translation)
            mTranslation = Value
        End Set
    End Property

    Public Property Transformed() As Boolean
        Get
            Return mfTransformed
        End Get
        Set(ByVal Value As Boolean)
            mfTransformed = Value
        End Set
    End Property

    Public Property Attributes() As WordAttibutes
        Get
            Return mAttributes
        End Get
        Set(ByVal Value As WordAttibutes)
            mAttributes = Value
        End Set
    End Property
#End Region

End Class
