''' <summary>
''' Keeps one Ini object over the same path as the base file, so Title reads and writes the
''' General/Title entry of the file itself, and setting File repoints both the base path and that
''' Ini.
''' </summary>
Public Class TitledFile
Inherits ClientMedia.File

   Protected mIni As Ini

   Public Sub New(ByVal sFile As String, Optional ByVal fCreate As Boolean = False)
      MyBase.New(sFile)
      mIni = New Ini(sFile, "", "")
      If fCreate AndAlso Not IO.File.Exists(sFile) AndAlso sFile IsNot Nothing Then
         ' Runs only when fCreate is set and no file exists yet; it writes a single space rather
         ' than an empty string.
         Utils.StringToTextFile(" ", sFile)
      End If
   End Sub

   Public Property Title() As String
      Get
         Dim sTitle As String = ""
         With mIni
            ' Section and Key are stored on the shared Ini object, so both are set again before
            ' every read or write.
            .Section = "General"
            .Key = "Title"
            .GetValue(sTitle, "Untitled", False)
         End With
         Return sTitle
      End Get
      Set(ByVal value As String)
         With mIni
            .Section = "General"
            .Key = "Title"
            .SetValue(value, False)
         End With
      End Set
   End Property

   Public Overrides Property File() As String
      Get
         Return MyBase.File
      End Get
      Set(ByVal value As String)
         MyBase.File = value
         mIni.File = value
      End Set
   End Property
End Class
