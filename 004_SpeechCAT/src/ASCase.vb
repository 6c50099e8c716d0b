Partial Public Class ASCase

    Inherits TitledFile

#Region "Styles"

    ''' <summary>
    ''' This is the Style built from the style file named in this case's INI; the Style property
    ''' reads and writes its Title.
    ''' </summary>
    Private mStyle As Style

#End Region

#Region "Constructors"

    ''' <summary>
    ''' StyleFile reads through mIni, so the base constructor must run first. mStyle is built once
    ''' here, so a later change to StyleFile does not reload it.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, False)

        mStyle = New Style(StyleFile)

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Changes only the title on the loaded Style object; the "Style File" entry in the INI is left
    ''' untouched.
    ''' </summary>
    Public Property Style() As String
        Get
            Return mStyle.Title
        End Get
        Set(ByVal Value As String)
            mStyle.Title = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored under section General, key "Style File"; a missing key reads back as "".
    ''' </summary>
    Public Property StyleFile() As String
        Get
            StyleFile = ""
            With mIni
                .Section = "General"
                .Key = "Style File"
                .GetValue(StyleFile, "", False)
            End With
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Style File"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' This is the default property, so caseObj(3) reads or writes key "Value3" in section
    ''' "Replacement Field". An index that was never set reads as "".
    ''' </summary>
    Default Public Property ReplacementFieldValue(ByVal iIndex As Integer) As String
        Get
            ReplacementFieldValue = ""
            With mIni
                .Section = "Replacement Field"
                .Key = "Value" & iIndex.ToString
                .GetValue(ReplacementFieldValue, "", False)
            End With
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Replacement Field"
                .Key = "Value" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Speaker names are kept in section Speaker as Speaker1, Speaker2 and so on. Config below
    ''' shares that section with keys Config1, Config2, so the same index pairs a speaker with its
    ''' config.
    ''' </summary>
    Public Property Speakers(ByVal iIndex As Integer) As String
        Get
            Speakers = ""
            With mIni
                .Section = "Speaker"
                .Key = "Speaker" & iIndex.ToString
                .GetValue(Speakers, "", False)
            End With
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "Speaker" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Property Config(ByVal iIndex As Integer) As String
        Get
            Config = ""
            With mIni
                .Section = "Speaker"
                .Key = "Config" & iIndex.ToString
                .GetValue(Config, "", False)
            End With
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "Config" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Entries follow the same numbering, as Untranslate1, Untranslate2 in section Untranslate, and
    ''' an unset index reads as "".
    ''' </summary>
    Public Property Untranslates(ByVal iIndex As Integer) As String
        Get
            Untranslates = ""
            With mIni
                .Section = "Untranslate"
                .Key = "Untranslate" & iIndex.ToString
                .GetValue(Untranslates, "", False)
            End With
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Untranslate"
                .Key = "Untranslate" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

#End Region

End Class
