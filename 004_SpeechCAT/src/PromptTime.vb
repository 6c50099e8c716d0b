''' <summary>
''' Hours, minutes and seconds entry dialog closed by OK or Cancel.
''' </summary>
Public Class PromptTime

End Class
