Imports EVDARIA.Common.Utils

Partial Public Class StyleEditor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' cboLineSpacing is declared Private while its neighbours are Friend. Other classes in the
    ''' assembly cannot reach it, so any outside change to line spacing has to pass through members
    ''' of this class.
    ''' </summary>
    Private WithEvents cboLineSpacing As Infragistics.Win.UltraWinGrid.UltraCombo

#End Region

    End Class
