''' <summary>
''' Its buttons close the dialog with Yes, No or Cancel. Enter chooses Yes and Escape chooses
''' Cancel.
''' </summary>
Public Class SaveChangesWarning

End Class
