''' <summary>
''' Adds no behaviour of its own; the form is only the laid-out ActiveX rich-text box txtWords.
''' </summary>
Public Class TempRTF

End Class
