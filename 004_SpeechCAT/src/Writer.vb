Partial Public Class Writer
    ''' <summary>
    ''' Assigned only in SetSize; SaveSize relies on it, so SetSize must run first.
    ''' </summary>
    Private mSizeSaver As FormSizeSaver

    ''' <summary>
    ''' The base Captioning constructor gets sFile before the designer setup runs, and
    ''' WriterHideScript runs after both.
    ''' </summary>
    Public Sub New(ByVal sFile As String)
        MyBase.New(sFile)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        WriterHideScript()
    End Sub

    Public Overrides Sub SetSize()
        Try
            mSizeSaver = New FormSizeSaver(Me, "Writer", 1)
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedCART", "SetSize")
        End Try
    End Sub

    Public Overrides Sub SaveSize()
        Try
            ' When SetSize has not run or has failed, this is Nothing and the resulting exception
            ' is only logged.
            mSizeSaver.Save()
        Catch ex As Exception
            gLogger.WriteException(ex, "RecordedCART", "SaveSize")
        End Try
    End Sub
End Class
