Partial Class ApplicationOptions
    Inherits System.Windows.Forms.Form

End Class
