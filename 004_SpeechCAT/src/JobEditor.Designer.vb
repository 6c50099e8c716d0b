Partial Public Class JobEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPaste As System.Windows.Forms.TextBox
    Friend WithEvents splitLineNumbersAndText As System.Windows.Forms.Splitter
    Friend WithEvents txtScript As AxRichTextLib.AxRichTextBox
    Friend WithEvents pnlStatusAndPreview As System.Windows.Forms.Panel
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents Status As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents commFootPedal As AxMSCommLib.AxMSComm
End Class
