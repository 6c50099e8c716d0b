''' <summary>
''' A File whose title is read from and written to the Title key of the General section in the INI
''' file at the same path.
''' </summary>
Public Class TitledFile
    'The titles are stored in a separate GENERAL section of the same INI file.
    '------------------------------------------------------------------------------------------------------------------

    Inherits File

    Protected mIni As Ini

    Public Sub New(ByVal sFile As String, Optional ByVal fCreate As Boolean = False)
        MyBase.New(sFile)

        ' The Ini starts with an empty section and key. Title sets both before each read or write
        ' because they are state shared on mIni.
        mIni = New Ini(sFile, "", "")
        ' With fCreate, a single space is written so the file exists before any INI access. A
        ' Nothing path skips creation.
        If fCreate AndAlso Not System.IO.File.Exists(sFile) AndAlso sFile IsNot Nothing Then     'null on initial creation.
            Utils.StringToTextFile(" ", sFile)
        End If
    End Sub

    Public Property Title() As String
        Get
            Dim sTitle As String = ""
            With mIni
                .Section = "General"
                .Key = "Title"
                ' Gives "Untitled" when the key is missing.
                .GetValue(sTitle, "Untitled", False)
            End With
            Return sTitle
        End Get
        Set(ByVal Value As String)
            With mIni
                .Section = "General"
                .Key = "Title"
                .SetValue(Value, False)
            End With
        End Set
    End Property

    Public Overrides Property File() As String
        Get
            Return MyBase.File
        End Get
        Set(ByVal value As String)
            MyBase.File = value
            ' Keeps mIni on the same path, so Title follows the file when it changes.
            mIni.File = value
        End Set
    End Property
End Class
