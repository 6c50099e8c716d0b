Option Strict On

''' <summary>
''' Case settings read and written through the inherited mIni. Each property sets Section and Key
''' before its GetValue or SetValue call, because both are shared state on the one mIni object.
''' </summary>
Public Class ASCase
    Inherits TitledFile

    Private mStyle As Style

    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile, False)
        ' StyleFile reads through mIni, so the base constructor has to have prepared mIni before
        ' this line. mStyle is built only once, so setting StyleFile later does not rebuild it.
        mStyle = New Style(StyleFile)
    End Sub

    '  Property Procedures ---------------------------------------------------
    Public Property [Style]() As String
        Get
            ' The title comes from the Style object, not from this case's own keys.
            Style = mStyle.Title
        End Get
        Set(ByVal Value As String)
            mStyle.Title = Value
        End Set
    End Property

    Public Property StyleFile() As String
        Get
            Dim sStyleFile As String = ""
            With mIni
                .Section = "General"
                .Key = "Style File"
                .GetValue(sStyleFile, "", False)
            End With
            StyleFile = sStyleFile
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
    ''' Indexed keys have no range check. iIndex 3 reads or writes "Speaker3" in section "Speaker",
    ''' and an index never set reads back as "".
    ''' </summary>
    Public Property Speakers(ByVal iIndex As Integer) As String
        Get
            Dim Value As String = ""
            With mIni
                .Section = "Speaker"
                .Key = "Speaker" & iIndex.ToString
                .GetValue(Value, "", False)
            End With
            Speakers = Value
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Speaker"
                .Key = "Speaker" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

    ''' <summary>
    ''' Default property, so caseObj(2) reads key "Value2" in section "Replacement Field". A missing
    ''' key gives "".
    ''' </summary>
    Default Public Property ReplacementFieldValue(ByVal iIndex As Integer) As String
        Get
            Dim Value As String = ""
            With mIni
                .Section = "Replacement Field"
                .Key = "Value" & iIndex.ToString
                .GetValue(Value, "", False)
            End With
            ReplacementFieldValue = Value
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
    ''' Same pattern as Speakers: iIndex 5 maps to key "Untranslate5" in section "Untranslate".
    ''' </summary>
    Public Property Untranslates(ByVal iIndex As Integer) As String
        Get
            Dim Value As String = ""
            With mIni
                .Section = "Untranslate"
                .Key = "Untranslate" & iIndex.ToString
                .GetValue(Value, "", False)
            End With
            Untranslates = Value
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "Untranslate"
                .Key = "Untranslate" & iIndex.ToString
                .SetValue(Value, False)
            End With
        End Set
    End Property

End Class
